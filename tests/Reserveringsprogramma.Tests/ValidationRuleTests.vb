' xUnit tests that call each rule's Validate with Nothing as the first argument and check which
' input strings pass or fail.
Imports Reserveringsprogramma
Imports Xunit

Public Class ValidationRuleTests
    <Fact>
    Public Sub EmailRuleAcceptsEmptyAndAddressesOnly()
        Dim rule As New EmailValidationRule()
        Assert.True(rule.Validate(Nothing, ""))
        Assert.True(rule.Validate(Nothing, "jan.jansen@voorbeeld.nl"))
        Assert.False(rule.Validate(Nothing, "jan.jansen@voorbeeld"))
        ' Adjacent dots in the local part must fail, even though the domain contains a dot.
        Assert.False(rule.Validate(Nothing, "jan..jansen@voorbeeld.nl"))
    End Sub

    <Fact>
    Public Sub BankrekeningRuleAppliesElfProef()
        Dim rule As New BankrekeningValidationRule()
        ' A Nothing value is expected to pass, like the empty string in the email test.
        Assert.True(rule.Validate(Nothing, Nothing))
        Assert.True(rule.Validate(Nothing, "123456789"))
        ' This number differs from the accepted one only in its last digit, so the rule must check
        ' digit values, not just length.
        Assert.False(rule.Validate(Nothing, "123456788"))
    End Sub
End Class
