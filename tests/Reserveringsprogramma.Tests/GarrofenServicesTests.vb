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
End Class
