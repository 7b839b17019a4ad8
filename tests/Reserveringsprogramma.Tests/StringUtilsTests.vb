' Pins two string helpers by example. IncrementString carries over digits and letters like an
' odometer and lengthens the string when every position overflows. ElfProef checks a weighted
' digit sum.
Imports Garrofen.ReserveringsProgramma
Imports Xunit

Public Class StringUtilsTests
    <Fact>
    Public Sub IncrementStringGivesTheNextCustomerNumber()
        Assert.Equal("K0100", StringUtils.IncrementString("K0099"))
        Assert.Equal("B0", StringUtils.IncrementString("AZ"))
        Assert.Equal("100", StringUtils.IncrementString("ZZ"))
    End Sub

    <Fact>
    Public Sub ElfProefWeighsTenDigitAccountNumbersFromTen()
        ' Weights 10 down to 1 give 0·10+1·9+2·8+…+9·1 = 165 = 11·15, which passes; ending in 8
        ' gives 164, which fails.
        Assert.True(StringUtils.ElfProef("0123456789"))
        Assert.False(StringUtils.ElfProef("0123456788"))
    End Sub
End Class
