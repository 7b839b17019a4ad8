Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Moq
Imports ServiceStack.Caching
Imports SqlServerStandIn
Imports Unity

''' <summary>
''' Points 030's controllers at garrofen_test (README "SQL Server stand-in"). They resolve the
''' channel helper and the cache from the root container; DatabaseController
''' then also hands the connection string to the registered IHaveConnectionString.
''' </summary>
Public Module ControllerDatabase
    Public Sub UseTestDatabase()
        Dim c As New UnityContainer()
        c.RegisterInstance(Of IHaveConnectionString)(New Mock(Of IHaveConnectionString)().SetupAllProperties().Object)
        c.RegisterInstance(Of IUpdateChannelsHelper)(New Mock(Of IUpdateChannelsHelper)().Object)
        c.RegisterInstance(Of ICacheClient)(New MemoryCacheClient())
        Container.RootContainer = c
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
    End Sub
End Module
