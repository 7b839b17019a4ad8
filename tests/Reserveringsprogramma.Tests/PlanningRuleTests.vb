' Checks two date rules of the models, both with inclusive ends. An accommodation is blocked when
' one of its blocks shares a day with the period: a block ending 3/15 catches a period starting
' 3/15 but not one starting 3/16. A package applies to a date in its arrival window, at any hour
' of the last day.
Imports Garrofen.Data.Models
Imports Xunit

' Rules the planning board and the reservation editor use to offer accommodations and packages.
Public Class PlanningRuleTests
    <Fact>
    Public Sub AnAccommodationIsBlockedOnlyWhereOneOfItsBlocksOverlapsTheGivenPeriod()
        Dim acc As New Accommodatie()
        acc.AccommodatieBlokkering.Add(New AccommodatieBlokkering With {.Vanaf = #3/10/2026#, .TotEnMet = #3/15/2026#})
        Assert.True(acc.IsBlockedInDaterange(New AccommodatieBlokkering With {.Vanaf = #3/15/2026#, .TotEnMet = #3/20/2026#}))
        Assert.False(acc.IsBlockedInDaterange(New AccommodatieBlokkering With {.Vanaf = #3/16/2026#, .TotEnMet = #3/20/2026#}))
    End Sub

    <Fact>
    Public Sub APackageIsValidForADateInItsArrivalWindowWhileItCanBeBooked()
        Dim arr As New Arrangement With {.AankomstVanaf = #7/1/2026#, .AankomstTotEnMet = #7/31/2026#, .BoekVanaf = Date.Today.AddDays(-1), .BoekTotEnMet = Date.Today.AddDays(1)}
        Assert.True(arr.IsValidForDate(#7/31/2026 11:00:00 PM#))
        Assert.False(arr.IsValidForDate(#8/1/2026#))
        ' With the booking end moved to yesterday, the package can no longer be booked, so even a
        ' mid-window arrival date is refused.
        arr.BoekTotEnMet = Date.Today.AddDays(-1)
        Assert.False(arr.IsValidForDate(#7/15/2026#))
    End Sub
End Class
