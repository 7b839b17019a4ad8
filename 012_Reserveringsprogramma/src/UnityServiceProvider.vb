Imports Unity

''' <summary>
''' AppDependencyResolver asks an IServiceProvider; this one answers from the Unity container and,
''' as IServiceProvider does, with Nothing for an interface or abstract type nobody registered.
''' </summary>
Friend Class UnityServiceProvider
    Implements IServiceProvider

    Private ReadOnly _container As IUnityContainer

    Public Sub New(container As IUnityContainer)
        _container = container
    End Sub

    Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
        If serviceType.IsAbstract AndAlso Not _container.IsRegistered(serviceType) Then Return Nothing
        Return _container.Resolve(serviceType)
    End Function
End Class
