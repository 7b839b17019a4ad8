' A mocked IReportController hands each report a fixed list of placeholder bookings; the report
' then builds its document, and the test reads back what it bound.
' ReserveringlijstPlaceholderHelper stands between the two exactly as in the report tree, so its
' grouping and totals are part of what is checked.
Imports DevExpress.XtraReports.UI
Imports Garrofen.Business.Helpers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports RP = Garrofen.ReserveringsProgramma
Imports Moq
Imports Xunit

''' <summary>
''' The reservation lists of the report tree, built as the tree builds them: the controller's bookings go through the
''' list helper into the report, whose document is then made.
''' </summary>
Public Class ReserveringLijstReportTests
    ''' <summary>
    ''' One booking with a single cost line; nummer doubles as the cost's Id, and altijd marks a
    ''' cost that is always added.
    ''' </summary>
    Private Shared Function Boeking(nummer As Integer, kosten As String, aantal As Decimal, altijd As Boolean) As ReserveringPlaceholder
        Dim boekingMetKosten As New ReserveringPlaceholder With {.Reserveringnummer = nummer, .Aankomstdatum = New Date(2031, 3, 3)}
        boekingMetKosten.ReserveringRegels.Add(New ReserveringregelPlaceholder With {.Aantal = aantal, .ExtraKosten = New KostenPlaceholder With {.Id = nummer, .Omschrijving = kosten, .AltijdToevoegen = altijd}})
        Return boekingMetKosten
    End Function

    <Fact>
    Public Sub TheArrivalsListTotalsTheOptionalCostsOfItsBookings()
        Dim reports = New Mock(Of IReportController)()
        reports.Setup(Function(r) r.GetAankomendeKlantenReport(It.IsAny(Of Date), It.IsAny(Of Date), It.IsAny(Of Boolean), It.IsAny(Of Boolean), It.IsAny(Of Date?))) _
            .Returns(New List(Of ReserveringPlaceholder) From {Boeking(1, "Schoonmaak", 1, False), Boeking(2, "Schoonmaak", 2, False), Boeking(3, "Toeristenbelasting", 4, True)})
        ' Gives the report a disposable scope to open and close.
        reports.Setup(Function(r) r.BeginReserveringScope()).Returns(New Mock(Of IDisposable)().Object)
        Dim report = New RP.ReserveringenLijstMetMemo(RP.ReserveringLijstType.AankomstLijstKlanten, reports.Object, New ReserveringlijstPlaceholderHelper(Nothing))

        report.CreateDocument()

        Dim totalen = CType(CType(report.FindControl("XrSubreport1", False), XRSubreport).ReportSource.DataSource, List(Of KostenTotalen))
        Assert.Equal("Schoonmaak", totalen.Single().Kosten)
        ' 1 + 2 = 3; the always-added Toeristenbelasting line is not totalled, so there is a
        ' single row.
        Assert.Equal(3D, totalen.Single().Aantal)
    End Sub

    <Fact>
    Public Sub TheOpenListShowsTheBookingsTheControllerGives()
        Dim reports = New Mock(Of IReportController)()
        reports.Setup(Function(r) r.GetReserveringenOpenstaandReport(It.IsAny(Of Integer), It.IsAny(Of Integer), It.IsAny(Of Date), It.IsAny(Of Date))) _
            .Returns(New List(Of ReserveringPlaceholder) From {Boeking(7, "Schoonmaak", 1, False)})
        Dim report = New RP.ReserveringenLijstOpenstaand(RP.ReserveringLijstType.Openstaand, reports.Object, New ReserveringlijstPlaceholderHelper(Nothing))

        report.CreateDocument()

        ' The number is read back as a Long, so the expected value must be 7L.
        Assert.Equal(7L, CType(report.DataSource, ReserveringlijstPlaceholder).Single().Reserveringnummer)
    End Sub
End Class
