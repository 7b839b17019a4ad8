Imports System.Configuration
Imports Garrofen.Shared.Interfaces
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Runs before the main window is built: its New already reads the UI strings in the chosen
        ''' language and the services from the container.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As StartupEventArgs) Handles Me.Startup
            ChangeUICulture(My.Settings.Taal)
            ConfigureContainer()
            If ConfigurationManager.AppSettings("GarrofenServices.SetToLocal") = "true" Then GarrofenServices.SetToLocal()
        End Sub

        ''' <summary>
        ''' The program's Unity container; a later Configure that registers an interface again
        ''' overrides the earlier one. The reports read it through AppDependencyResolver.
        ''' </summary>
        Friend Shared Sub ConfigureContainer()
            Dim container As New Unity.UnityContainer()
            container.AddExtension(New Unity.Diagnostic)
            Garrofen.Shared.Container.RootContainer = container
            Dim configurations As IConfigureUnity() = {New Garrofen.Data.DIContainerConfiguration, New Garrofen.Messaging.DIContainerConfiguration}
            For Each configuration In configurations
                configuration.Configure(container)
            Next
            Garrofen.Shared.AppDependencyResolver.Init(New UnityServiceProvider(container))
        End Sub
    End Class
End Namespace
