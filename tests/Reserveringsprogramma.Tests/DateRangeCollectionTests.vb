Imports Garrofen.ReserveringsProgramma
Imports Reserveringsprogramma
Imports Xunit

Public Class DateRangeCollectionTests
    <Fact>
    Public Sub ContainsDateExcludesTheEndDayUnlessAsked()
        Dim ranges As New DateRangeCollection From {New DateRange(#3/1/2027#, #3/5/2027#), New DateRange(#3/10/2027#, #3/12/2027#)}
        ' A late-evening time on the day before the end still falls in the first range.
        Assert.Same(ranges(0), ranges.ContainsDate(#3/4/2027 11:00:00 PM#))
        Assert.Null(ranges.ContainsDate(#3/5/2027#))
        Assert.Same(ranges(0), ranges.ContainsDate(#3/5/2027#, True))
        ' The probe lies two days past the first range's end and three days before the second's
        ' start, yet the second range is returned.
        Assert.Same(ranges(1), ranges.FindNearest(#3/7/2027#))
    End Sub
End Class
