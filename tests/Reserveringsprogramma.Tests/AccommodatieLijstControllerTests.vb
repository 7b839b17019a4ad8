' Integration tests of AccommodatieLijstController against a test database. Each test sets the
' connection string, writes rows through a UnitOfWork and commits them. It then calls Notify with
' CrudActie.Alle on the shared instance before it asserts. The tests add rows and never delete
' them, so names carry fresh GUIDs and assertions look only at the IDs created in that test.
' Because InstanceGet returns one shared instance, state loaded by one test can still be present
' in the next.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' Against the garrofen_test database that test.sh starts and seeds (README "SQL Server stand-in").
Public Class AccommodatieLijstControllerTests
    <Fact>
    Public Sub TheConnectionStringNamesTheDatabase()
        ' DatabaseName is read back from the connection string just set. The assertion checks that
        ' it yields the database name that was passed in.
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Assert.Equal("garrofen_test", DatabaseController.DatabaseName)
    End Sub

    <Fact>
    Public Sub AnOwnersListHoldsHisAccommodationsButNoObjects()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        ' The GUID in Contactpersoon keeps this owner apart from those of earlier runs.
        Dim eigenaar As New Klant With {.Contactpersoon = "Eigenaar " & Guid.NewGuid().ToString(), .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim ander As New Klant With {.Contactpersoon = "Ander " & Guid.NewGuid().ToString(), .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim huis, object1, andermans As Accommodatie
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Klant.Add(eigenaar)
            uow.Klant.Add(ander)
            ' The customers are committed first so their generated IDs exist before the
            ' accommodations use them as Eigenaar.
            uow.Commit()
            huis = New Accommodatie With {.Naam = "Huis " & eigenaar.ID, .Eigenaar = eigenaar.ID}
            object1 = New Accommodatie With {.Naam = "Object " & eigenaar.ID, .Eigenaar = eigenaar.ID, .IsObject = True}
            andermans = New Accommodatie With {.Naam = "Huis " & ander.ID, .Eigenaar = ander.ID}
            uow.Accommodatie.Add(huis)
            uow.Accommodatie.Add(object1)
            uow.Accommodatie.Add(andermans)
            uow.Commit()
        End Using
        ' This Notify runs before reading because the shared instance may hold a list loaded
        ' before these rows were added.
        AccommodatieLijstController.InstanceGet().Notify(Nothing, Garrofen.ReserveringsProgramma.CrudActie.Alle)

        Dim lijst = AccommodatieLijstController.InstanceGet().GetFromOwner(eigenaar.ID)

        ' Exactly one ID is expected: the owner's house. The object1 row is excluded because
        ' IsObject is set, and andermans is excluded because it has another owner.
        Assert.Equal({huis.ID}, lijst.Select(Function(a) a.ID).ToArray())
    End Sub

    ' frmMain's change check hands each changed unit to Notify; an object changed elsewhere is taken
    ' into the object list though no screen has loaded that list yet.
    <Fact>
    Public Sub AnObjectChangedElsewhereReachesTheObjectListBeforeItIsLoaded()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim object1 As New Accommodatie With {.Naam = "Object " & Guid.NewGuid().ToString(), .IsObject = True}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Accommodatie.Add(object1)
            uow.Commit()
        End Using
        AccommodatieLijstController.InstanceGet().Notify(Nothing, Garrofen.ReserveringsProgramma.CrudActie.Alle)

        ' Notify gets the changed unit itself with Bijwerken. The assertion then requires that
        ' unit in the list returned by FetchAllOjects.
        AccommodatieLijstController.InstanceGet().Notify(object1, Garrofen.ReserveringsProgramma.CrudActie.Bijwerken)

        Assert.Contains(object1.ID, AccommodatieLijstController.InstanceGet().FetchAllOjects().Select(Function(a) a.ID))
    End Sub

    ' The price overview (usrPrijzenbeheer) lists each group with its own units; a unit without a
    ' group stands in no group and stops no group's list.
    <Fact>
    Public Sub AGroupListsItsOwnUnitsWhileAUnitHasNoGroup()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim naam = "Groep " & Guid.NewGuid().ToString()
        ' Group 2 is the ID queried below. zonderGroep leaves ReserveringGroepID unset.
        Dim inGroep As New Accommodatie With {.Naam = naam, .ReserveringGroepID = 2}
        Dim zonderGroep As New Accommodatie With {.Naam = "Zonder " & naam}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Accommodatie.Add(inGroep)
            uow.Accommodatie.Add(zonderGroep)
            uow.Commit()
        End Using
        AccommodatieLijstController.InstanceGet().Notify(Nothing, Garrofen.ReserveringsProgramma.CrudActie.Alle)

        Dim lijst = AccommodatieLijstController.InstanceGet().GetAccommodatiesWithReservationGroup(2).Select(Function(a) a.ID).ToList()

        Assert.Contains(inGroep.ID, lijst)
        ' The unit without a group must be absent, and its presence must not stop the call from
        ' returning group 2's units.
        Assert.DoesNotContain(zonderGroep.ID, lijst)
    End Sub
End Class
