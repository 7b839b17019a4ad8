' Checks that the caption for a span of days joins, comma-separated, the descriptions of each
' holiday overlapping that span, and is Nothing when none does.
Imports Garrofen.Data.Models
Imports Reserveringsprogramma
Imports Xunit

Public Class HolidayTimescaleHelperTests
    <Fact>
    Public Sub CaptionJoinsTheHolidaysThatOverlapTheDays()
        Dim helper As New HolidayTimescaleHelper()
        helper.SetHolidays(New List(Of Vakantie) From {
            New Vakantie With {.Vanaf = #12/20/2026#, .TotEnMet = #1/3/2027#, .Omschrijving = "Kerst"},
            New Vakantie With {.Vanaf = #1/2/2027#, .TotEnMet = #1/10/2027#, .Omschrijving = "Winter"}})
        ' The span from Jan 2 to Jan 3 falls in both Kerst (until Jan 3) and Winter (from Jan 2).
        Assert.Equal("Kerst,Winter", helper.FormatCaption(#1/2/2027 3:00:00 PM#, #1/3/2027#))
        Assert.Equal("Winter", helper.FormatCaption(#1/10/2027#, #1/12/2027#))
        Assert.Null(helper.FormatCaption(#1/11/2027#, #1/12/2027#))
    End Sub
End Class
