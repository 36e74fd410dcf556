''' <summary>
''' A form class that declares no members of its own; tests check it is not left open.
''' </summary>
Public Class SplashScreen

End Class
