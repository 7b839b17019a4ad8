Imports System.Configuration
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Runs before the main window is built: its New already reads the UI strings in the chosen
        ''' language and the services from the container.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As StartupEventArgs) Handles Me.Startup
            ChangeUICulture(My.Settings.Taal)
            StartContainer.Configure()
            If ConfigurationManager.AppSettings("GarrofenServices.SetToLocal") = "true" Then GarrofenServices.SetToLocal()
        End Sub
    End Class
End Namespace
