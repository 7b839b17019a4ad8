' Produces a prolongation invoice for the single reservation handed in through Initialize, which
' must run before Execute. Execute first adds any applicable extra-cost rows the reservation
' lacks. When the stay crosses a month boundary, it moves the arrival to the 1st of the following
' month, saves a confirmation and replaces the reservation with the result of
' Utils.ReserveringInkorten. Prices are then prorated per day if the period is not one whole
' calendar month, the reservation is recalculated and saved, and the first invoice layout opens in
' a print preview.
Option Strict On

Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data.Models
Imports Garrofen.Reserveringsprogramma.Api
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Ribbon

Public Class PluginGarrofenReserveringLongStay
    Implements IGarrofenPluginReservering
    ''' <summary>
    ''' Set only by Initialize; Execute depends on it throughout.
    ''' </summary>
    Private WithEvents varController As ReserveringBeheerController
    Public Property Caption As String = "Verhuurnota (prolongatie)" Implements IGarrofenPlugin.Caption
    Public Property Icon As Bitmap = My.Resources.document_time Implements IGarrofenPlugin.Icon

    Public Function Execute() As Boolean Implements IGarrofenPluginReservering.Execute
        Try
            Dim accommodatieList As List(Of Accommodatie) = varController.GetAccommodatiesInReserveringForExtraKosten()
            ' Applicable extra costs for the reservation's accommodations, drawn from the full
            ' cost list.
            Dim kostenList As List(Of ExtraKosten) = KostenLijstController.GetKostenLijst(varController.Reservering, accommodatieList, True, KostenLijstController.InstanceGet().FetchAll(), Nothing)
            Dim exist As Boolean
            For Each kost As ExtraKosten In kostenList
                exist = False
                ' Scans the rows from the end for this cost id and stops at the first match; rows
                ' without an extra cost compare as 0.
                For i As Integer = varController.Reservering.ReserveringRegel.Count - 1 To 0 Step -1
                    If kost.ID = If(varController.Reservering.ReserveringRegel(i).Extrakosten, 0) Then
                        exist = True
                        Exit For
                    End If
                Next
                ' Costs not yet on the reservation are added as new rows, except deposits (code
                ' waarborg, any letter case).
                If Not exist AndAlso kost.Code.ToLower() <> "waarborg" Then
                    Dim index = varController.AddReserveringRegel(RegelSoort.ExtraKosten)
                    varController.WijzigCode(index, kost)
                End If
            Next

            ' Counts calendar-month boundaries, so a stay from the 20th to the 5th of the next
            ' month already gives 1.
            If DateDiff(DateInterval.Month, varController.Reservering.Aankomstdatum, varController.Reservering.Vertrekdatum) >= 1 Then
                Dim ad = varController.Reservering.Aankomstdatum
                ' ad keeps the original arrival for Utils.ReserveringInkorten; nieuweMaand is the
                ' 1st of the month after it, so an arrival on the 15th moves to the next 1st.
                Dim nieuweMaand As DateTime = New DateTime(ad.AddMonths(1).Year, ad.AddMonths(1).Month, 1)
                varController.DisableBereken = True
                varController.WijzigAankomstDatum(nieuweMaand)
                varController.DisableBereken = False
                ' The confirmation is made and saved with the moved arrival, before the
                ' reservation object is replaced.
                varController.MaakBevestiging(Date.Now)
                varController.Update(UpdateCheckAction.Allowed, True, True, False)
                Dim res = Utils.ReserveringInkorten(varController.Reservering, varController.Reservering.Aankomstdatum, ad)
                varController.SetReservering(res)
            End If

            varController.MaakFactuur(Date.Now)
            ' This test compares the departure with the last day of the arrival month, so a period
            ' from the 1st to that last day is not prorated.
            If Utils.GetLastDayInMonth(varController.Reservering.Aankomstdatum.Date) <> varController.Reservering.Vertrekdatum.Date OrElse varController.Reservering.Aankomstdatum.Day > 1 Then
                Dim eenmaligeUitbetaling As Decimal
                For i = 0 To varController.Reservering.ReserveringRegel.Count - 1
                    Dim reg As ReserveringRegel = varController.Reservering.ReserveringRegel(i)
                    If reg.Accommodatie.HasValue Then
                        ' Daily rate is the full-month price of the arrival month divided by its
                        ' days, the same derivation as in the batch plugin.
                        eenmaligeUitbetaling = (varController.BepaalAccommodatiePrijs(reg, AccommodatieLijstController.InstanceGet().GetById(reg.Accommodatie.Value, Nothing), New Date(varController.Reservering.Aankomstdatum.Year, varController.Reservering.Aankomstdatum.Month, 1),
                                            Utils.GetLastDayInMonth(varController.Reservering.Aankomstdatum.Date).AddDays(1), New List(Of Actie), New List(Of Actie),
                                          New List(Of Garrofen.Data.Models.Rateplan), Nothing, Nothing).Prijs.Price / Date.DaysInMonth(varController.Reservering.Aankomstdatum.Year, varController.Reservering.Aankomstdatum.Month))
                        ' Daily rate times the days between arrival and departure; each row is
                        ' locked afterwards, priced or not.
                        varController.WijzigEenheidPrijs(i, eenmaligeUitbetaling * DateDiff(DateInterval.Day, varController.Reservering.Aankomstdatum.Date, varController.Reservering.Vertrekdatum.Date))
                    ElseIf reg.Extrakosten.HasValue Then
                        If KostenLijstController.InstanceGet().GetKostenById(reg.Extrakosten.Value, Nothing).Code.ToLower() <> "waarborg" Then
                            eenmaligeUitbetaling = (KostenLijstController.InstanceGet().GetKostenById(reg.Extrakosten.Value, Nothing).PrijsInclusiefBtw / Date.DaysInMonth(varController.Reservering.Aankomstdatum.Year, varController.Reservering.Aankomstdatum.Month))
                            varController.WijzigEenheidPrijs(i, eenmaligeUitbetaling * DateDiff(DateInterval.Day, varController.Reservering.Aankomstdatum.Date, varController.Reservering.Vertrekdatum.Date))
                        End If
                    End If
                    varController.LockRow(i, True)
                Next
            End If
            ' Recalculation runs after rows are added, priced and locked; the result is always
            ' saved, with no proof mode.
            varController.Bereken()
            varController.Update(UpdateCheckAction.Allowed, True, True, False)

            Dim reports As Integer() = ReserveringLayoutLijstController.GetReserveringLayoutIdsByType(LayoutType.Factuur)
            Dim factuurReport As XtraReport = varController.GetReport(ReserveringStatus.Factuur, reports.First, "nl")
            ' Shows the first invoice layout with the quick access toolbar hidden, a blank 32x32
            ' application icon and glass disabled; the tool is disposed when the dialog closes.
            Using pt = New ReportPrintTool(factuurReport)
                pt.PreviewRibbonForm.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
                pt.PreviewRibbonForm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
                pt.PreviewRibbonForm.AllowFormGlass = DefaultBoolean.False
                pt.ShowRibbonPreviewDialog()
            End Using
            Return True
        Catch ex As Exception
            ' Only the message is shown; anything saved before the error stays saved.
            XtraMessageBox.Show($"Er is een fout opgetreden bij het verwerken van de prolongatienota's: {ex.Message}", "Fout opgetreden in Garrofen", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the controller Execute will work on and always returns True.
    ''' </summary>
    Public Function Initialize(controller As ReserveringBeheerController) As Boolean Implements IGarrofenPluginReservering.Initialize
        Me.varController = controller
        Return True
    End Function
End Class
