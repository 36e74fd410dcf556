''' <summary>
''' Appends error records to ErrorLog.txt in the folder held by sPath. If sPath is unset, the file
''' path becomes "\ErrorLog.txt".
''' </summary>
Module modErrorCatcher

    Public sPath As String

    Public Sub ErrorLogger(ByVal sSubName As String, ByVal oError As ErrObject)
        ' Any failure while logging is skipped, and Err.Clear leaves no error behind for the
        ' caller.
        On Error Resume Next
        Dim sWPath As String = sPath & "\ErrorLog.txt"
        Dim oSw As IO.StreamWriter = IO.File.AppendText(sWPath)
        oSw.WriteLine(Date.Now & ": " & sSubName & ", " & oError.Source & ", " & oError.Number & ": " & oError.Description & vbCrLf)
        oSw.Flush()
        oSw.Close()
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Writes ErrorLogger's line followed by the exception's message and stack trace.
    ''' </summary>
    Public Sub ExLogger(ByVal sSubName As String, ByVal oError As ErrObject, ByVal oEx As Exception)
        On Error Resume Next
        Dim sWPath As String = sPath & "\ErrorLog.txt"
        Dim oSw As IO.StreamWriter = IO.File.AppendText(sWPath)
        oSw.WriteLine(Date.Now & ": " & sSubName & ", " & oError.Source & ", " & oError.Number & ": " & oError.Description)
        oSw.WriteLine("///" & oEx.Message & "///" & oEx.StackTrace & vbCrLf)
        oSw.Flush()
        oSw.Close()
        Err.Clear()
    End Sub

End Module
