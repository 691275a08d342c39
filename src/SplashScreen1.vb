''' <summary>
''' Splash form that only sets its window icon from the application resources when loaded.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.torridex
    End Sub

End Class
