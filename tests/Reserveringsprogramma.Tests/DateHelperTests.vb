' Checks DateHelper.DateExists, which takes day, month and year in that order, on leap days and
' month ends.
Imports Reserveringsprogramma
Imports Xunit

Public Class DateHelperTests
    <Fact>
    Public Sub DateExistsKnowsLeapYearsAndMonthEnds()
        Assert.True(DateHelper.DateExists(29, 2, 2024))
        Assert.False(DateHelper.DateExists(29, 2, 2023))
        Assert.False(DateHelper.DateExists(31, 4, 2026))
        Assert.True(DateHelper.DateExists(31, 12, 2026))
    End Sub
End Class
