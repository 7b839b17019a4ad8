' Checks that Parse rejects both a code that does not decrypt and an empty code, and that no
' instance is left afterwards.
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Xunit

Public Class LicentiecodeControllerTests
    <Fact>
    Public Sub ParseRefusesACodeThatDoesNotDecryptAndAnEmptyOne()
        Assert.False(LicentiecodeController.Parse("MFRGGZDFMZTWQ2LKNNWG23TPOBYXE43U", "Park"))
        Assert.False(LicentiecodeController.Parse("", "Park"))
        Assert.Null(LicentiecodeController.GetInstance())
    End Sub
End Class
