' Registers the program's service implementations with a Unity container, pairing each interface
' with the concrete class resolved for it and a lifetime. Registrations using
' ContainerControlledLifetimeManager hand out one shared instance per container: current user,
' memory cache, connection and command deliverer. Transient registrations build a new instance on
' every resolve.
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports ServiceStack.Caching
Imports Unity

Public Class DIContainerConfiguration
    Implements Garrofen.Shared.Interfaces.IConfigureUnity

    Public Sub New()

    End Sub

    Public Sub Configure(container As Unity.IUnityContainer) Implements Garrofen.Shared.Interfaces.IConfigureUnity.Configure
        container.RegisterType(Of IProvideCurrentUser, CurrentUser)(New Unity.Lifetime.ContainerControlledLifetimeManager)

        container.RegisterType(Of ICacheClient, MemoryCacheClient)(New Unity.Lifetime.ContainerControlledLifetimeManager)
        container.RegisterType(Of IProvideHttpContextEntry, NullProvideHttpContextEntry)(New Unity.Lifetime.TransientLifetimeManager)

        container.RegisterType(Of IHaveConnectionString, CurrentConnection)(New Unity.Lifetime.ContainerControlledLifetimeManager)
        container.RegisterType(Of ServiceStack.Redis.IRedisClient, ServiceStack.Redis.RedisClient)(New Unity.Lifetime.TransientLifetimeManager)

        container.RegisterType(Of IReserveringBeheerController, ReserveringBeheerController)(New Unity.Lifetime.TransientLifetimeManager)
        ' GarrofenServices is a single shared instance, so its PriorityQueue state is seen by
        ' every component that resolves IDeliverQueueCommand.
        container.RegisterType(Of Garrofen.Business.Interfaces.Helpers.IDeliverQueueCommand, GarrofenServices)(New Unity.Lifetime.ContainerControlledLifetimeManager)


    End Sub
End Class
