Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Shared
Imports Xunit

''' <summary>Against the running web API stand-in (test.sh starts it; README "Web API stand-in").</summary>
Public Class GarrofenServicesTests
    <Fact>
    Public Sub DoLoginListsTheLocalDatabaseWithoutLicence()
        GarrofenServices.SetToLocal()
        Dim response = GarrofenServices.DoLogin("garrofen", "garrofen")
        Assert.True(response.Result)
        Assert.Equal("garrofen", GarrofenServices.LoginName)
        Dim database = response.Databases(0)
        Assert.Equal("garrofen", database.Name)
        Assert.Contains("Initial Catalog=garrofen", Cryptography.Decrypt(database.ConnectionString))
        Assert.Equal("", Cryptography.Decrypt(database.LicentieCode))
    End Sub

    <Fact>
    Public Sub DoLoginRefusesAWrongPassword()
        GarrofenServices.SetToLocal()
        Dim response = GarrofenServices.DoLogin("garrofen", "wrong")
        Assert.False(response.Result)
        Assert.Empty(response.Databases)
    End Sub

    ' The accommodation editor's TapKey tab accepts only the locks bound to the open database's
    ' lock owner (TKApiHelper); another database has its own.
    <Fact>
    Public Sub TheTapkeyLocksAreThoseBoundToTheNamedDatabase()
        GarrofenServices.SetToLocal()
        GarrofenServices.AccessToken = "garrofen-local-token"
        Try
            Dim locks = GarrofenServices.GetTapKeyBoundLocks("garrofen").Result.BoundLocks
            Assert.Contains(locks, Function(l) l.Id = "TK-0003" AndAlso l.Title = "Chalet voordeur")
            Assert.DoesNotContain(GarrofenServices.GetTapKeyBoundLocks("garrofen_test").Result.BoundLocks, Function(l) l.Id = "TK-0003")
        Finally
            GarrofenServices.AccessToken = Nothing
        End Try
    End Sub
End Class
