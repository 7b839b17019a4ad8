Imports Garrofen.Shared.Interfaces

''' <summary>
''' The program's Unity container, built by the start (My.MyApplication Startup) before the main
''' window; a later Configure that registers an interface again overrides the earlier one. The
''' reports read it through AppDependencyResolver.
''' </summary>
Public Module StartContainer

    Public Sub Configure()
        Dim container As New Unity.UnityContainer()
        container.AddExtension(New Unity.Diagnostic)
        Garrofen.Shared.Container.RootContainer = container
        For Each part As IConfigureUnity In {New DIContainerConfiguration, New Garrofen.Data.DIContainerConfiguration, New Garrofen.Messaging.DIContainerConfiguration, New Garrofen.Business.DIContainerConfiguration, New Garrofen.Gateways.DIContainerConfiguration}
            part.Configure(container)
        Next
        Garrofen.Shared.AppDependencyResolver.Init(New UnityServiceProvider(container))
    End Sub
End Module
