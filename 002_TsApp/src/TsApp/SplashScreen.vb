' Splash form whose write-only properties push progress into its bar and message label; values
' outside the bar's range throw.
Namespace TsApp
Public Class SplashScreen
    Public WriteOnly Property ProgressVal As Integer
        Set(ByVal Value As Integer)
            ProgressBar1.Value = Value
        End Set
    End Property

    Public WriteOnly Property ProgressMsg As String
        Set(ByVal Value As String)
            Label1.Text = Value
        End Set
    End Property
End Class
End Namespace
