' Stand-in for the vendor's registration library. It holds no registration: both addresses are "",
' so every check that the program makes against them refuses, whatever the key.

Namespace Registration

    Public Class Registration

        Public Sub New(ByVal key As String)
        End Sub

        Public ReadOnly Property BTclientaddress() As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property BTserveraddress() As String
            Get
                Return ""
            End Get
        End Property

    End Class

End Namespace
