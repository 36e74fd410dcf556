''' <summary>
''' Holds the program's settings in private fields, each loaded from one settings key under
''' HKEY_LOCAL_MACHINE, with a reader function, a public property and a writer sub for each setting.
''' New fills every field through its reader, and ReReadValues repeats that later for all settings
''' except InstallPath. Property getters return only the cached field and never touch the registry.
''' Setters update the field and then write the value back to the same key at once. Each reader
''' falls back to a built-in default when the key or value is missing or can't be converted, and two
''' of those defaults are built from InstallPath, so it has to be loaded first.
''' </summary>
Public Class clsBT

    ''' <summary>
    ''' Set only by New through fReadInstallPath and never changed afterwards; the Outbox and
    ''' WelcomeFile defaults are built from it.
    ''' </summary>
    Private m_InstallPath As String
    Private m_InboxFolderPath As String
    ''' <summary>
    ''' If the key is absent, OpenSubKey gives Nothing and the GetValue call throws, so the Catch
    ''' returns the same default as an empty value would. Every reader below follows this shape.
    ''' </summary>
    Private Function fReadInboxFolderPath() As String
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("InboxFolderPath")
            ' RValue is an Object, so this is a late-bound string comparison in which a missing
            ' value (Nothing) counts as empty text; a missing entry and an empty entry therefore
            ' both give the default.
            If RValue <> "" Then
                Return RValue
            Else
                Return "\My Documents"
            End If
        Catch
            Return "\My Documents"
        End Try
    End Function
    Public Property InboxFolderPath() As String
        Get
            Return m_InboxFolderPath
        End Get
        Set(ByVal value As String)
            ' The field changes before the registry write, and nothing here catches a write
            ' failure. If CreateSubKey or SetValue throws, the caller gets the exception while the
            ' property already returns the new value. Every setter in the class works this way.
            m_InboxFolderPath = value
            WritteInboxFolderPath(value)
        End Set
    End Property
    Private Sub WritteInboxFolderPath(ByVal path As String)
        ' CreateSubKey opens the key when it exists and creates it otherwise, so the first write
        ' works even when nothing was stored before.
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("InboxFolderPath", path)
    End Sub
    ' ---------------
    Private m_OutboxFolderPath As String
    Private Function fReadOutboxFolderPath() As String
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("OutboxFolderPath")
            If RValue <> "" Then
                Return RValue
            Else
                ' Built from InstallPath, so this default depends on New loading InstallPath
                ' before this reader runs; ReReadValues reuses the path loaded at that time.
                Return Me.InstallPath & "\Outbox"
            End If
        Catch
            Return Me.InstallPath & "\Outbox"
        End Try
    End Function
    Public Property OutboxFolderPath() As String
        Get
            Return m_OutboxFolderPath
        End Get
        Set(ByVal value As String)
            m_OutboxFolderPath = value
            WritteOutboxFolderPath(value)
        End Set
    End Property
    Private Sub WritteOutboxFolderPath(ByVal path As String)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("OutboxFolderPath", path)
    End Sub
    ' ---------------
    Private m_DiscoverDevicesTimer As Integer
    Private Function fReadDiscoverDevicesTimer() As Integer
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("DiscoverDevicesTimer")
            ' Numeric readers check only for Nothing, not for empty text. A present value is
            ' converted implicitly to the return type, and a value that can't be converted throws
            ' into the Catch and yields the default. The default of 60000 milliseconds is one
            ' minute.
            If RValue IsNot Nothing Then
                Return RValue
            Else
                Return 60000
            End If
        Catch
            Return 60000
        End Try
    End Function

    Public Property DiscoverDevicesTimer() As Integer
        Get
            Return m_DiscoverDevicesTimer
        End Get
        Set(ByVal value As Integer)
            m_DiscoverDevicesTimer = value
            WritteDiscoverDevicesTimer(value)
        End Set
    End Property
    Private Sub WritteDiscoverDevicesTimer(ByVal period As Integer)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        ' The period is in milliseconds, the units that the read and the 60000 default use.
        R.SetValue("DiscoverDevicesTimer", period)
    End Sub
    ' --------------------------
    Private m_RememberDevicesTimer As Long
    Private Function fReadRememberDevicesTimer() As Long
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("RememberDevicesTimer")
            If RValue IsNot Nothing Then
                ' A stored value converts implicitly to Long, so numbers beyond the Integer range
                ' are kept rather than falling to the default.
                Return RValue
            Else
                ' 3600000 milliseconds is 60 × 60000, one hour.
                Return 3600000
            End If
        Catch
            Return 3600000
        End Try
    End Function

    Public Property RememberDevicesTimer() As Long
        Get
            Return m_RememberDevicesTimer
        End Get
        Set(ByVal value As Long)
            m_RememberDevicesTimer = value
            WritteRememberDevicesTimer(value)
        End Set
    End Property
    Private Sub WritteRememberDevicesTimer(ByVal period As Long)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        ' The period is in milliseconds, the units that the read and the 3600000 default use.
        R.SetValue("RememberDevicesTimer", period)
    End Sub
    ' ----------------------
    Private m_WelcomeFile As String
    Private Function fReadWelcomeFile() As String
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("WelcomeFile")
            If RValue <> "" Then
                Return RValue
            Else
                ' The default sits in the default Outbox folder under InstallPath, not in
                ' OutboxFolderPath, so changing OutboxFolderPath doesn't move this default.
                Return Me.InstallPath & "\Outbox\SelbeFen_ppc.jpg"
            End If
        Catch
            Return Me.InstallPath & "\Outbox\SelbeFen_ppc.jpg"
        End Try
    End Function
    Public Property WelcomeFile() As String
        Get
            Return m_WelcomeFile
        End Get
        Set(ByVal value As String)
            m_WelcomeFile = value
            WritteWelcomeFile(value)
        End Set
    End Property
    Private Sub WritteWelcomeFile(ByVal filepath As String)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("WelcomeFile", filepath)
    End Sub
    ' ----------------------
    Private m_QueryLength As TimeSpan
    Private Function fReadQueryLength() As TimeSpan
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("QueryLength")
            If RValue IsNot Nothing Then
                ' Parse expects text in TimeSpan form such as "00:00:10". Malformed text throws
                ' and falls to the ten-second default in the Catch, the same result as a missing
                ' value.
                Return TimeSpan.Parse(RValue)
            Else
                Return TimeSpan.FromSeconds(10)
            End If
        Catch
            Return TimeSpan.FromSeconds(10)
        End Try
    End Function

    Public Property QueryLength() As TimeSpan
        Get
            Return m_QueryLength
        End Get
        Set(ByVal value As TimeSpan)
            m_QueryLength = value
            WritteQueryLength(value)
        End Set
    End Property
    Private Sub WritteQueryLength(ByVal period As TimeSpan)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        ' A TimeSpan is not a native registry type, so SetValue stores its text form, for example
        ' "00:00:10" for ten seconds. That is the form TimeSpan.Parse in fReadQueryLength reads
        ' back.
        R.SetValue("QueryLength", period)
    End Sub
    ' ----------------------
    Public Enum eSendingType As Integer
        SingleFile = 0
        MultiFile = 1
        Random = 2
        Smart = 3
        SingleRandom = 4
    End Enum
    Private m_SendingType As eSendingType
    Private Function fReadSendingType() As eSendingType
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            ' There is no Nothing check here: a missing value converts to 0, which is SingleFile,
            ' the same as the Catch default. A stored number outside 0 to 4 converts without error
            ' and becomes an eSendingType value with no named member.
            Dim sType As eSendingType = R.GetValue("Sending type")
            Return sType
        Catch
            Return eSendingType.SingleFile
        End Try
    End Function
    Public Property SendingType() As eSendingType
        Get
            Return m_SendingType
        End Get
        Set(ByVal value As eSendingType)
            m_SendingType = value
            WritteSendingType(value)
        End Set
    End Property
    ''' <summary>
    ''' The parameter is Integer, so the enum arrives widened to its number and is stored as that
    ''' number, not as the member's name.
    ''' </summary>
    Private Sub WritteSendingType(ByVal type As Integer)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("Sending type", type)
    End Sub
    ' ----------------------
    Private m_ConnectionTimeout As Integer
    Private Function fReadConnectionTimeout() As Integer
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("Connection Timeout")
            If RValue IsNot Nothing Then
                ' A stored value converts implicitly to Integer; text that isn't a number throws
                ' and gives the default of 50.
                Return RValue
            Else
                Return 50
            End If
        Catch
            Return 50
        End Try
    End Function
    Public Property ConnectionTimeout() As Integer
        Get
            Return m_ConnectionTimeout
        End Get
        Set(ByVal value As Integer)
            m_ConnectionTimeout = value
            WritteConnectionTimeout(value)
        End Set
    End Property
    Private Sub WritteConnectionTimeout(ByVal period As Integer)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("Connection Timeout", period)
    End Sub
    ' ----------------------
    Private m_PIN As String
    Private Function fReadPIN() As String
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("PIN")
            ' Same empty-or-missing rule as the folder paths: an empty stored PIN is replaced by
            ' the fixed default, so the property can't return an empty PIN read from the registry.
            If RValue <> "" Then
                Return RValue
            Else
                Return "1111"
            End If
        Catch
            Return "1111"
        End Try
    End Function
    Public Property PIN() As String
        Get
            Return m_PIN
        End Get
        Set(ByVal value As String)
            m_PIN = value
            WrittePIN(value)
        End Set
    End Property
    Private Sub WrittePIN(ByVal pin As String)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        ' The PIN is stored as plain text under the same key as the other settings.
        R.SetValue("PIN", pin)
    End Sub
    ' -------------------
    Private m_UniqueReceiving As Boolean
    Private Function fReadUniqueReceiving() As Boolean
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("Unique receiving")
            If RValue IsNot Nothing Then
                ' The stored value is converted to Boolean. SetValue writes a Boolean as its text,
                ' so a stored "True" or "False" converts back. Text that can't be read as a
                ' Boolean throws and gives False.
                Return RValue
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Public Property UniqueReceiving() As Boolean
        Get
            Return m_UniqueReceiving
        End Get
        Set(ByVal value As Boolean)
            m_UniqueReceiving = value
            WritteUniqueReceiving(value)
        End Set
    End Property
    Private Sub WritteUniqueReceiving(ByVal unique As Boolean)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("Unique receiving", unique)
    End Sub
    ' ------------------
    Private m_DiscoverDelay As Boolean
    Private Function fReadDiscoverDelay() As Boolean
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("Discovering delay")
            If RValue IsNot Nothing Then
                ' Same conversion and fallback as fReadUniqueReceiving: a missing or unconvertible
                ' value gives False.
                Return RValue
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Public Property DiscoverDelay() As Boolean
        Get
            Return m_DiscoverDelay
        End Get
        Set(ByVal value As Boolean)
            m_DiscoverDelay = value
            WritteDiscoverDelay(value)
        End Set
    End Property
    Private Sub WritteDiscoverDelay(ByVal delay As Boolean)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("Discovering delay", delay)
    End Sub
    ' -----------------
    Private m_ChatText As String
    Private Function fReadChatText() As String
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("Chat text")
            ' A missing or empty value gives the default text, so the property is never empty
            ' after a read from the registry.
            If RValue <> "" Then
                Return RValue
            Else
                Return "Chat"
            End If
        Catch
            Return "Chat"
        End Try
    End Function
    Public Property ChatText() As String
        Get
            Return m_ChatText
        End Get
        Set(ByVal value As String)
            m_ChatText = value
            WritteChatText(value)
        End Set
    End Property
    Private Sub WritteChatText(ByVal chattext As String)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("Chat text", chattext)
    End Sub
    ' ----------------------
    Private m_SendingPause As Integer
    Private Function fReadSendingPause() As Integer
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("SendingPause")
            If RValue IsNot Nothing Then
                ' A present value converts to Integer. Missing, unconvertible or out-of-range
                ' values give 1000.
                Return RValue
            Else
                Return 1000
            End If
        Catch
            Return 1000
        End Try
    End Function
    Public Property SendingPause() As Integer
        Get
            Return m_SendingPause
        End Get
        Set(ByVal value As Integer)
            m_SendingPause = value
            WritteSendingPause(value)
        End Set
    End Property
    Private Sub WritteSendingPause(ByVal period As Integer)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("SendingPause", period)
    End Sub
    ' -----------------------
    Private m_ConnsSendMax As Short
    Private Function fReadConnsSendMax() As Short
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("Connections send max")
            If RValue IsNot Nothing Then
                ' Converting to Short throws for numbers outside -32768 to 32767, so such a stored
                ' value gives the default of 5 instead of a truncated number.
                Return RValue
            Else
                Return 5
            End If
        Catch
            Return 5
        End Try
    End Function
    Public Property ConnsSendMax() As Short
        Get
            Return m_ConnsSendMax
        End Get
        Set(ByVal value As Short)
            m_ConnsSendMax = value
            WritteConnsSendMax(value)
        End Set
    End Property
    Private Sub WritteConnsSendMax(ByVal conns As Short)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("Connections send max", conns)
    End Sub
    ' ---------------------
    Public ReadOnly Property InstallPath() As String
        Get
            ' There is no setter and no writer. The value comes only from fReadInstallPath in New,
            ' and ReReadValues leaves it unchanged.
            Return m_InstallPath
        End Get
    End Property
    Private Function fReadInstallPath() As String
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("Install path")
            ' Unlike the string readers above, this checks only for Nothing. A stored empty path
            ' is returned as empty rather than replaced by the default, and the Outbox default
            ' then becomes just "\Outbox" ("" & "\Outbox").
            If RValue IsNot Nothing Then
                Return RValue
            Else
                Return "\Program Files\SelbeFen for PPC"
            End If
        Catch
            Return "\Program Files\SelbeFen for PPC"
        End Try
    End Function
    ' -------------------------
    Private m_ConnsReceiveMax As Short
    Private Function fReadConnsReceiveMax() As Short
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("Connections receive max")
            If RValue IsNot Nothing Then
                ' A present value converts to Short under the same range rule as
                ' fReadConnsSendMax. Missing or unconvertible values give 0.
                Return RValue
            Else
                Return 0
            End If
        Catch
            Return 0
        End Try
    End Function
    Public Property ConnsReceiveMax() As Short
        Get
            Return m_ConnsReceiveMax
        End Get
        Set(ByVal value As Short)
            m_ConnsReceiveMax = value
            WritteConnsReceiveMax(value)
        End Set
    End Property
    Private Sub WritteConnsReceiveMax(ByVal conns As Short)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        R.SetValue("Connections receive max", conns)
    End Sub
    ' ---------------------
    Private m_ServerAddress As String
    Private Function fReadServerAddress() As String
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Try
            R = R.OpenSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
            Dim RValue As Object = R.GetValue("Server address")
            ' Both branches return either the stored text or the empty string, so a missing key, a
            ' missing value and an empty value all give "".
            If RValue <> "" Then
                Return RValue
            Else
                Return ""
            End If
        Catch
            Return ""
        End Try
    End Function

    Public Property ServerAddress() As String
        Get
            Return m_ServerAddress
        End Get
        Set(ByVal value As String)
            m_ServerAddress = value
            WritteServerAddress(value)
        End Set
    End Property
    Private Sub WritteServerAddress(ByVal address As String)
        Dim R As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\SelbeFen for PPC\Settings")
        ' Writing an empty address stores an empty value, which fReadServerAddress reads back as
        ' "".
        R.SetValue("Server address", address)
    End Sub
    ' --------------------------
    Public Sub New()
        ' InstallPath must be read first. fReadOutboxFolderPath and fReadWelcomeFile use
        ' Me.InstallPath for their defaults, and before this line it is still Nothing, which the
        ' string concatenation treats as empty. The other readers don't depend on each other, so
        ' their order doesn't matter.
        m_InstallPath = fReadInstallPath()
        m_InboxFolderPath = fReadInboxFolderPath()
        m_OutboxFolderPath = fReadOutboxFolderPath()
        m_DiscoverDevicesTimer = fReadDiscoverDevicesTimer()
        m_RememberDevicesTimer = fReadRememberDevicesTimer()
        m_WelcomeFile = fReadWelcomeFile()
        m_QueryLength = fReadQueryLength()
        ' fReadSendingType has no Nothing check of its own, so it relies on the conversion of a
        ' missing value to 0 to give SingleFile.
        m_SendingType = fReadSendingType()
        m_ConnectionTimeout = fReadConnectionTimeout()
        m_PIN = fReadPIN()
        m_UniqueReceiving = fReadUniqueReceiving()
        m_DiscoverDelay = fReadDiscoverDelay()
        m_ChatText = fReadChatText()
        m_SendingPause = fReadSendingPause()
        m_ConnsSendMax = fReadConnsSendMax()
        m_ConnsReceiveMax = fReadConnsReceiveMax()
        m_ServerAddress = fReadServerAddress()
    End Sub
    ''' <summary>
    ''' InstallPath is not reread here, so it keeps the value loaded in New. Every other value comes
    ''' fresh from the registry.
    ''' </summary>
    Public Sub ReReadValues()
        ' Each line overwrites the cached field with what the registry holds now. A value set
        ' through a property whose registry write failed is replaced here by the stored value or
        ' the default.
        m_InboxFolderPath = fReadInboxFolderPath()
        m_OutboxFolderPath = fReadOutboxFolderPath()
        m_DiscoverDevicesTimer = fReadDiscoverDevicesTimer()
        m_RememberDevicesTimer = fReadRememberDevicesTimer()
        m_WelcomeFile = fReadWelcomeFile()
        ' QueryLength is parsed again from its stored text on every call, so text edited in the
        ' registry takes effect here or falls back to ten seconds.
        m_QueryLength = fReadQueryLength()
        m_SendingType = fReadSendingType()
        m_ConnectionTimeout = fReadConnectionTimeout()
        m_PIN = fReadPIN()
        m_UniqueReceiving = fReadUniqueReceiving()
        m_DiscoverDelay = fReadDiscoverDelay()
        m_ChatText = fReadChatText()
        m_SendingPause = fReadSendingPause()
        m_ConnsSendMax = fReadConnsSendMax()
        m_ConnsReceiveMax = fReadConnsReceiveMax()
        m_ServerAddress = fReadServerAddress()
    End Sub
End Class
