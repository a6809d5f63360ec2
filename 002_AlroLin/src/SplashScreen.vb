''' <summary>
''' Splash form whose load handler tests the application title and then takes no further action.
''' </summary>
Public NotInheritable Class SplashScreen
    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Application.Info.Title <> "" Then

        End If
    End Sub
End Class
