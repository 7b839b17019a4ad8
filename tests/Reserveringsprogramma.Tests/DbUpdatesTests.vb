Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' The tests share the one garrofen_test database and Mono's assembly loader (which deadlocked here when
' test classes ran side by side), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Against the seeded garrofen_test database that test.sh starts (README "SQL Server stand-in").
Public Class DbUpdatesTests
    <Fact>
    Public Sub TheSeededDatabaseAtTheNewestStepHasNoUpgradeDue()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Assert.Equal(8.16D, InstellingenBeheerController.ReadVersie())
        ' A due step would run its T-SQL through SqlClient, which cannot reach the stand-in, and throw.
        DatabaseController.UpgradeDatabaseIfneeded(False)
    End Sub
End Class
