' Calls the channel-correction controller's static methods directly on garrofen_test, without the
' program's container. Each test sets the connection string itself and uses a fresh GUID-based
' code, so rows from other runs never mix into its results.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' Against the garrofen_test database that test.sh starts and seeds (README "SQL Server stand-in").
Public Class ChannelCorrectionControllerTests
    <Fact>
    Public Sub ARoomsBaseAllotmentCountsTheLiveAccommodationsWithItsCode()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim code = "R" & Guid.NewGuid().ToString("N")
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Three houses share the code: two have no deletion date and one is marked deleted
            ' now, so the allotment counts only two.
            For Each verwijderd In {CType(Nothing, Date?), Nothing, Date.Now}
                Dim acc As New Accommodatie With {.Naam = code, .IsDeleted = verwijderd}
                acc.AccommodatieChannelSettings.Add(New AccommodatieChannelSetting With {.ChannelType = ChannelType.BookingCom, .ChannelAccommodatieIdentifier = code})
                uow.Accommodatie.Add(acc)
            Next
            uow.Commit()
        End Using

        Dim room = ChannelCorrectionController.GetChannelItems(Channel.BookingCom).Single(Function(i) i.Code = code)

        Assert.Equal(2, room.Allotment)
        ' The code is tied to Booking.com only, so the Airbnb list has no item for it.
        Assert.Empty(ChannelCorrectionController.GetChannelItems(Channel.Airbnb).Where(Function(i) i.Code = code))
    End Sub

    <Fact>
    Public Sub SettingCorrectionsReplacesOnlyTheDaysOfTheRange()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim code = "R" & Guid.NewGuid().ToString("N")
        Dim dag As New Date(2032, 5, 1)
        Dim correctie = Function(d As Date, n As Integer) New ChannelCorrection With {.Channel = Channel.BookingCom, .ChannelAccommodationCode = code, .DateTime = d, .AvailabilityCorrection = n}
        ChannelCorrectionController.UpdateCorrections({correctie(dag, 1), correctie(dag.AddDays(1), 1), correctie(dag.AddDays(2), 1)}.ToList(), dag, dag.AddDays(2), Channel.BookingCom, code)

        ' The second call's range is the middle day alone, so only that day's 1 is replaced by -2
        ' and its neighbours keep 1.
        ChannelCorrectionController.UpdateCorrections({correctie(dag.AddDays(1), -2)}.ToList(), dag.AddDays(1), dag.AddDays(1), Channel.BookingCom, code)

        ' Three days from the start date cover all three corrections, and sorting by date gives
        ' the order 1, -2, 1.
        Dim stand = ChannelCorrectionController.GetChannelCorrections(Channel.BookingCom, dag, 3).Where(Function(c) c.ChannelAccommodationCode = code).OrderBy(Function(c) c.DateTime)
        Assert.Equal({1, -2, 1}, stand.Select(Function(c) c.AvailabilityCorrection).ToArray())
    End Sub
End Class
