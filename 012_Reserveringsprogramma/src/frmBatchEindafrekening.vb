' Builds end-of-period settlements for the owners listed in a grid: a live preview for the focused
' owner, and batch runs over every selected owner. The preview and both batches read the same
' filter editors (period, advance payments, open-invoice range, overview range) and call the same
' GenereerEindafrekening, so the preview shows what a batch computes for that owner. The test run
' only writes PDFs into a zip. The send run also stores each settlement, mails or prints it, and
' records one outcome per owner in Result. While a batch runs, the three buttons are disabled and
' the Closing handler refuses to close the form. Option Compare Text makes string comparisons here
' case-insensitive, including the Select Case matches on grid field names.
Option Compare Text
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Compression
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSplashScreen
Imports Unity

''' <summary>
''' The caller gets DialogResult and the Result list back. DialogResult is Cancel only through the
''' cancel button, and OK after either sending batch has run, whether or not single owners failed.
''' </summary>
Public Class frmBatchEindafrekening
    Inherits DevExpress.XtraEditors.XtraForm
    ''' <summary>
    ''' Instance used for generating and saving settlements. Advance amounts, open invoices and
    ''' stored settlements come from shared members called on the class name, not through this
    ''' instance.
    ''' </summary>
    Private WithEvents varEindafrekeningController As New EindafrekeningController
    ''' <summary>
    ''' Starts True so that LoadEindafrekening returns at once while the constructor fills the
    ''' editors and the grid, since each of those assignments can raise a handler that calls it. It
    ''' is cleared in the constructor's Finally block.
    ''' </summary>
    Private _inViewUpdate As Boolean = True
    ''' <summary>
    ''' Latest preview for the focused owner, replaced on every recalculation. The batch loops build
    ''' their own settlements and never read this field.
    ''' </summary>
    Private varEindafrekening As EindAfrekening
    ''' <summary>
    ''' Resolved once in the constructor from the shared container. VerstuurMail uses it only when a
    ''' transactional key and a template are both present.
    ''' </summary>
    Private _mandrillController As IMandrillController
    ''' <summary>
    ''' Gets one entry per owner handled in a sending batch: mailed, printed, or Mislukt with a
    ''' message. This form never clears it.
    ''' </summary>
    Property Result As New List(Of EindafrekeningResult)

    ''' <summary>
    ''' Order matters here. The owner grid gets its data before focus is moved. The default dates
    ''' are set while the update flag still blocks recalculation. The flag is cleared only at the
    ''' end, and a single focus change then triggers the first preview.
    ''' </summary>
    Public Sub New()

        Try
            ' Dit aanroep is vereist door de Windows Form-ontwerpfunctie.
            InitializeComponent()

            ' Voeg eventuele initialisaties na de InitializeComponent()-aanroep toe.
            Me.GridViewEigenaren.FocusedRowHandle = -1
            ' Assigning the data source raises DataSourceChanged on the grid, where the visible
            ' owner columns and their captions are set up.
            GridEigenaren.DataSource = EigenaarLijstController.InstanceGet.FetchAll
            ' The period defaults to one month starting on day 1 of the current month. Any day in
            ' month M gives day 1 of M up to day 1 of M+1, and the year rolls over in December
            ' through AddMonths.
            Dim varVandaag = New Date(Date.Now.Year, Date.Now.Month, 1)
            dtVanaf.EditValue = varVandaag
            dtTotEnMet.EditValue = varVandaag.AddMonths(1)
            ' The invoice date of new settlements defaults to today without a time part.
            txtFactuurdatum.EditValue = Date.Now.Date
            ' Every owner starts selected, so a batch covers the whole list unless the user
            ' narrows the selection.
            Me.GridViewEigenaren.SelectAll()

            Text = My.Resources.UIStrings.BatchEindafrekeningen
            grpSelectie.Text = My.Resources.UIStrings.GeefSelectieOp
            lblVanaf.Text = My.Resources.UIStrings.Vanaf1
            lblTotEnMet.Text = My.Resources.UIStrings.TotEnMet1
            lblVerrekenen.Text = My.Resources.UIStrings.Verrekenen
            chkVoorschotten.Text = My.Resources.UIStrings.Voorschotten
            chkOpenstaandeFacturen.Text = My.Resources.UIStrings.OpenstaandeFacturen
            grpEindafrekeningVoorbeeld.Text = My.Resources.UIStrings.EindafrekeningVoorbeeld
            grpTotalen.Text = My.Resources.UIStrings.Totalen
            lblTotaalomzetLabel.Text = My.Resources.UIStrings.TotaalOmzet
            lblProvisieLabel.Text = My.Resources.UIStrings.Provisie
            lblVoorschotLabel.Text = My.Resources.UIStrings.Voorschot
            lblVorigeVoorschottenLabel.Text = My.Resources.UIStrings.VorigeVoorschotten
            lblTeVerrekenenLabel.Text = My.Resources.UIStrings.TeVerrekenen
            lblAfTeDragenLabel.Text = My.Resources.UIStrings.AfTeDragen
            GridViewFacturenVerrekenen.ViewCaption = My.Resources.UIStrings.TeVerrekenenFacturen
            GridViewFacturen.ViewCaption = My.Resources.UIStrings.Huuropbrengsten
            btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
            btnProefzending.Text = My.Resources.UIStrings.Proefzending
            btnVerzenden.Text = My.Resources.UIStrings.Verzenden

            ' Resolved after the layout work so that the labels are already in place if resolution
            ' throws. The Finally block still clears the flag.
            _mandrillController = Garrofen.Shared.Container.RootContainer.Resolve(Of IMandrillController)()
        Finally
            ' Cleared in Finally so that later edits recalculate the preview even if the setup
            ' above threw.
            _inViewUpdate = False
        End Try
        ' This runs after the flag is cleared, so the FocusedRowChanged it raises reaches
        ' LoadEindafrekening and fills the preview for the first owner.
        Me.GridViewEigenaren.FocusedRowHandle = 0
        ' Keeps the left panel of the splitter from shrinking below 270 pixels, converted by the
        ' shared drawing helper.
        Me.SplitContainer1.Panel1MinSize = DrawingUtils.PixelsToScreen(270)

    End Sub

    ''' <summary>
    ''' Runs each time the owner list is bound. It shows only code, contact person, address, town
    ''' and email. The gaps in VisibleIndex do not matter, because every other column is hidden and
    ''' only the relative order counts.
    ''' </summary>
    Private Sub GridEigenaren_DataSourceChanged(sender As Object, e As EventArgs) Handles GridEigenaren.DataSourceChanged
        For Each col As GridColumn In GridViewEigenaren.Columns
            Select Case col.FieldName
                Case "Code"
                    col.VisibleIndex = 0
                    col.Caption = My.Resources.UIStrings.Nummer
                Case "Contactpersoon"
                    col.VisibleIndex = 1
                    col.Caption = My.Resources.UIStrings.Contactpersoon
                Case "Adres"
                    col.VisibleIndex = 4
                    col.Caption = My.Resources.UIStrings.Adres
                Case "Woonplaats"
                    col.VisibleIndex = 7
                    col.Caption = My.Resources.UIStrings.Woonplaats
                Case "Email"
                    col.VisibleIndex = 12
                    col.Caption = My.Resources.UIStrings.Email
                Case Else
                    ' Any other field of the owner view model stays bound but hidden, so rows
                    ' still carry ID, Taal, IBAN and BIC for the batches.
                    col.Visible = False
            End Select
        Next
        ' Column widths are fitted after visibility changes so that they match only the columns
        ' still shown.
        GridViewEigenaren.BestFitColumns()
    End Sub

    Private Sub GridViewEigenaren_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles _
        GridViewEigenaren.FocusedRowChanged
        ' Each change of the focused owner recomputes the preview for that owner.
        LoadEindafrekening()
    End Sub

    ''' <summary>
    ''' Computes the on-screen settlement for the focused owner from the current filter values and
    ''' writes the totals into the labels. Every filter editor's change handler calls it, and so do
    ''' the handlers that open a reservation. It does nothing while the constructor is still setting
    ''' up.
    ''' </summary>
    Private Sub LoadEindafrekening()

        If _inViewUpdate Then
            Return
        End If
        ' GetFocusedRow gives Nothing when no data row is focused, for example an empty grid, and
        ' then the labels keep their old values.
        Dim varEigenaar = CType(Me.GridViewEigenaren.GetFocusedRow(), KlantViewModel)
        If varEigenaar Is Nothing Then Exit Sub
        Dim varEigenaarID As Integer = varEigenaar.ID

        ' The advance amount stays 0 unless advance settlement is checked. The later calculation
        ' receives this amount and not a list of payments.
        Dim varBedragVooruitBetalingen As Decimal = 0D
        If Me.chkVoorschotten.Checked Then
            ' The advance cut-off is passed as a raw EditValue, so an empty editor passes Nothing
            ' through to the controller.
            varBedragVooruitBetalingen = EindafrekeningController.GetBedragVooruitBetalingen(varEigenaarID, Me.dtTotEnMet.DateTime, Me.dtVoorschotTotEnMet.EditValue, Me.chkOpVertrekdatum.Checked)
        End If

        Dim varFacturenOpenstaand As New List(Of Reservering)
        If Me.chkOpenstaandeFacturen.Checked Then
            ' Open invoices are fetched for this owner only and then narrowed to the invoice-date
            ' range chosen beside the checkbox.
            varFacturenOpenstaand = EindafrekeningController.TeVerrekenenFacturen(varEigenaarID)
            ' The range is inclusive on both ends: "not after TotEnMet" equals "on or before". For
            ' a range from day 1 to day 31 of a month, invoices dated day 1 and day 31 are kept
            ' and day 32 is dropped.
            varFacturenOpenstaand = varFacturenOpenstaand.Where(Function(f) (f.Factuurdatum.Value >= Me.txtVanafFactuurdatum.DateTime) AndAlso (Not f.Factuurdatum.Value > Me.txtTotEnMetFactuurdatum.DateTime)).ToList
            ' The narrowed list is shown in the invoices grid, and the IDs of exactly those
            ' invoices go into the calculation.
            SetFacturen(varFacturenOpenstaand)
        End If

        ' The final argument is False here and in the main batch settlement, and True only in the
        ' overview settlements built by the batches.
        varEindafrekening = varEindafrekeningController.GenereerEindafrekening(varEigenaarID,
                                                                                Me.dtVanaf.DateTime,
                                                                                Me.dtTotEnMet.DateTime,
                                                                                varBedragVooruitBetalingen,
                                                                                varFacturenOpenstaand.Select(Function(f) f.ID).ToList(),
                                                                                chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, False)

        ' When the generator returns Nothing, the labels and the reservations grid keep the
        ' figures of the previous owner.
        If varEindafrekening Is Nothing Then Exit Sub
        ' Only the second argument is formatted; the first is never referenced by the pattern. The
        ' leading minus is literal text, so an amount of 125.5 shows as a minus sign followed by
        ' the currency-formatted amount. This label uses the culture's default decimals ("c"),
        ' while the others force two ("c2").
        Me.lblTeVerrekenen.Text = String.Format("-{1:c}", "Te verrekenen", varEindafrekening.VerrekendeFacturen.Sum(Function(f) f.TotaalInclusiefBtw))
        Me.lblAfTeDragenOmzet.Text = String.Format("{1:c2}", My.Resources.UIStrings.AfTeDragenOmzet, varEindafrekening.AfTeDragenOmzet)
        Me.lblProvisie.Text = String.Format("-{1:c2}", My.Resources.UIStrings.Provisie, varEindafrekening.ProvisieInclusiefBtw)
        Me.lblTotaalOmzet.Text = String.Format("{1:c2}", My.Resources.UIStrings.TotaalOmzet, varEindafrekening.TotaalHuurInclusiefBtw)
        ' Binding the settlement lines raises DataSourceChanged on that grid view, which sets up
        ' its columns.
        Me.gridFacturen.DataSource = varEindafrekening.Reserveringen
        Me.lblVoorschot.Text = String.Format("{1:c2}", "Voorschot", varEindafrekening.Voorschot)
        ' Previous advances are shown as a deduction, with the same literal minus sign.
        Me.lblVorigeVoorshotten.Text = String.Format("-{1:c2}", "Vorige voorschotten", varEindafrekening.VerrekeningVorigVoorschot)

        ' Forces a repaint so the new totals appear before any further work.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Binds the list of invoices to be settled. A call from another thread is marshalled back to
    ''' the UI thread with Invoke before the grid is touched.
    ''' </summary>
    Private Sub SetFacturen(facturen As List(Of Reservering))
        If Me.InvokeRequired Then
            Me.Invoke(Sub() Me.SetFacturen(facturen))
            Exit Sub
        End If
        Me.GridFacturenVerrekenen.DataSource = facturen
    End Sub

    ''' <summary>
    ''' The advance cut-off date only matters while advances are included, so the editor is enabled
    ''' to match the checkbox before the preview is recomputed.
    ''' </summary>
    Private Sub chkVoorschotten_CheckedChanged(sender As Object, e As EventArgs) Handles chkVoorschotten.CheckedChanged
        If Me.chkVoorschotten.Checked Then
            Me.dtVoorschotTotEnMet.Enabled = True
        Else
            Me.dtVoorschotTotEnMet.Enabled = False
        End If
        LoadEindafrekening()
    End Sub

    Private Sub chkOpenstaandeFacturen_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpenstaandeFacturen.CheckedChanged
        ' The invoice-date range editors are usable only while open invoices are included.
        Me.txtVanafFactuurdatum.Enabled = Me.chkOpenstaandeFacturen.Checked
        Me.txtTotEnMetFactuurdatum.Enabled = Me.chkOpenstaandeFacturen.Checked
        If Me.chkOpenstaandeFacturen.Checked Then
            ' Checking the box resets the range to day 1 of the current month through 31 December
            ' of the current year, overwriting any range typed earlier.
            Me.txtVanafFactuurdatum.DateTime = New Date(Date.Now.Year, Date.Now.Month, 1)
            Me.txtTotEnMetFactuurdatum.DateTime = New Date(Date.Now.Year, 12, 31)
        End If
        ' Runs on uncheck as well, so the open invoices drop out of the preview.
        LoadEindafrekening()
    End Sub

    Private Sub dtVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles dtVanaf.EditValueChanged
        ' Any change to the period start recomputes the preview.
        LoadEindafrekening()
    End Sub

    Private Sub dtTotEnMet_EditValueChanged(sender As Object, e As EventArgs) Handles dtTotEnMet.EditValueChanged
        ' Any change to the period end recomputes the preview. The end date is also the reference
        ' date for the advance amount.
        LoadEindafrekening()
    End Sub

    Private Sub GridViewFacturenVerrekenen_DataSourceChanged(sender As Object, e As EventArgs) Handles _
        GridViewFacturenVerrekenen.DataSourceChanged
        For Each col As GridColumn In GridViewFacturenVerrekenen.Columns
            With col
                Select Case .FieldName
                    Case "FactuurNummer"
                        .VisibleIndex = 1
                        .OptionsColumn.AllowEdit = False
                        .Caption = My.Resources.UIStrings.Factuurnummer
                    Case "FactuurDatum"
                        .VisibleIndex = 2
                        .OptionsColumn.AllowEdit = False
                        .Caption = My.Resources.UIStrings.Factuurdatum
                    Case "TotaalInclusiefBtw"
                        .VisibleIndex = 3
                        ' The total uses the shared currency editor, so amounts are displayed as
                        ' money.
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .OptionsColumn.AllowEdit = False
                        .Caption = My.Resources.UIStrings.Totaal
                    Case Else
                        ' Other fields are hidden and also locked, in case a later layout change
                        ' makes them visible.
                        col.Visible = False
                        .OptionsColumn.AllowEdit = False
                End Select
            End With
        Next
    End Sub


    Private Sub GridViewfacturen_DataSourceChanged(sender As Object, e As EventArgs) Handles _
        GridViewFacturen.DataSourceChanged
        For Each col As GridColumn In GridViewFacturen.Columns
            With col
                Select Case .FieldName
                    Case "Accommodatie"
                        .VisibleIndex = 0
                        .AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
                        .MinWidth = DrawingUtils.PixelsToScreen(120)
                        .Caption = My.Resources.UIStrings.Accommodatie
                    Case "Aankomst"
                        .VisibleIndex = 4
                        .Caption = My.Resources.UIStrings.Aankomst
                    Case "Vertrek"
                        .VisibleIndex = 6
                        .Caption = My.Resources.UIStrings.Vertrek
                    Case "AantalPersonen"
                        .VisibleIndex = 7
                        .Caption = My.Resources.UIStrings.AantalPersonen
                    Case "Huur"
                        .VisibleIndex = 8
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Caption = My.Resources.UIStrings.Huur
                    Case "HuurBtw"
                        .Caption = My.Resources.UIStrings.BtwHuur
                        .VisibleIndex = 9
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit

                    ' The extra-costs column shows money through the shared currency editor.
                    Case "Extra"
                        .VisibleIndex = 10
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Caption = My.Resources.UIStrings.Extra
                    Case "Totaal"
                        .VisibleIndex = 11
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Caption = My.Resources.UIStrings.Totaal
                    Case "Provisie"
                        .VisibleIndex = 12
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Caption = My.Resources.UIStrings.Provisie
                    ' The calculated-commission column gets a fixed width and no currency editor.
                    Case "ProvisieBerekend"
                        .VisibleIndex = 13
                        .Caption = My.Resources.UIStrings.Berekend
                        .Width = DrawingUtils.PixelsToScreen(120)
                    Case Else
                        col.Visible = False
                End Select
            End With
        Next
        ' Widths are fitted after visibility changes so that they match only the columns still
        ' shown.
        GridViewFacturen.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Pressing Enter on a focused invoice opens its reservation. A negative handle means no data
    ''' row is focused, and the key is then ignored.
    ''' </summary>
    Private Sub GridFacturenVerrekenen_KeyUp(sender As Object, e As KeyEventArgs) Handles GridFacturenVerrekenen.KeyUp
        If GridViewFacturenVerrekenen.FocusedRowHandle < 0 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            Dim varReservering = CType(GridViewFacturenVerrekenen.GetRow(GridViewFacturenVerrekenen.FocusedRowHandle), Reservering)
            ' After the reservation screen returns, the preview is rebuilt so that any change made
            ' there shows up in the totals.
            usrReservering.OpenItem(varReservering.ID, Me, False)
            LoadEindafrekening()
        End If
    End Sub

    Private Sub GridFacturenVerrekenen_RowClick(sender As Object, e As RowClickEventArgs) Handles _
        GridViewFacturenVerrekenen.RowClick
        ' Only a double or further click opens the reservation. A single click just moves focus.
        If e.Clicks > 1 Then
            Dim varReservering = CType(GridViewFacturenVerrekenen.GetRow(e.RowHandle), Reservering)
            usrReservering.OpenItem(varReservering.ID, Me, False)
            LoadEindafrekening()
        End If
    End Sub

    ''' <summary>
    ''' Same Enter behaviour as the invoices grid, but these rows are settlement lines and carry
    ''' their reservation id as Id.
    ''' </summary>
    Private Sub GridViewfacturen_KeyUp(sender As Object, e As KeyEventArgs) Handles GridViewFacturen.KeyUp
        If GridViewFacturen.FocusedRowHandle < 0 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            Dim varReservering = CType(GridViewFacturen.GetRow(GridViewFacturen.FocusedRowHandle),
                                       EindAfrekeningRegel)
            ' Opens the reservation behind the settlement line, then recomputes the preview.
            usrReservering.OpenItem(varReservering.Id, Me, False)
            LoadEindafrekening()
        End If
    End Sub

    Private Sub GridViewfacturen_RowClick(sender As Object, e As RowClickEventArgs) Handles _
        GridViewFacturen.RowClick
        ' A double click on a settlement line opens its reservation. The row is cast to
        ' EindAfrekeningRegel, not Reservering.
        If e.Clicks > 1 Then
            Dim varReservering = CType(GridViewFacturen.GetRow(e.RowHandle), EindAfrekeningRegel)
            usrReservering.OpenItem(varReservering.Id, Me, False)
            LoadEindafrekening()
        End If
    End Sub

    Private Sub frmBatchEindafrekening_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Recomputes once the form is on screen, with all editors in their final state.
        LoadEindafrekening()
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        ' Cancel is the only path that sets DialogResult to Cancel.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates a directory named after a new GUID under the user's temp folder and returns its full
    ''' path. Each batch writes into its own empty folder, so a zip contains only that run's PDFs.
    ''' </summary>
    Public Function CreateUniqueTempDirectory() As String
        Dim directoryPath As String = Path.GetFullPath(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()))

        Directory.CreateDirectory(directoryPath)

        Return directoryPath
    End Function

    ''' <summary>
    ''' Test run. For each selected owner it builds the settlement, and optionally an overview,
    ''' exports them as PDFs to a temp folder, zips them and offers the zip for saving. It uses
    ''' GenereerEindafrekening only, and nothing is mailed or printed. Any exception ends the whole
    ''' run with an error box.
    ''' </summary>
    Private Sub btnProefzending_Click(sender As Object, e As EventArgs) Handles btnProefzending.Click
        Try

            ' All report layouts are fetched. Only those of the settlement-email type are used for
            ' the PDFs.
            Dim reserveringLayouts As BindingList(Of ReserveringLayoutLijstItem) = ReserveringLayoutLijstController.InstanceGet.FetchAll()
            ' The query is not materialised, so every ElementAtOrDefault(0) below takes the first
            ' matching layout anew. With no matching layout it yields Nothing, reading ID throws,
            ' and the run stops in the outer Catch.
            Dim beforeReserveringLayouts = reserveringLayouts.Where(Function(l) l.LayoutType = LayoutType.EindafrekeningEmail)

            'kies naam van zipbestand in tijdelijke map
            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)

            ' The buttons are disabled together. A disabled cancel button also makes the Closing
            ' handler block closing until the Finally block enables them again.
            btnAnnuleren.Enabled = False
            btnProefzending.Enabled = False
            btnVerzenden.Enabled = False

            ' All PDFs of this run land here, named by owner code.
            Dim tempDir = CreateUniqueTempDirectory()

            ' GetSelectedRows returns row handles, so each handle is resolved to its owner row.
            For Each geselecteerdeEigenaarIndex As Integer In GridViewEigenaren.GetSelectedRows()
                Dim varEigenaar = CType(GridViewEigenaren.GetRow(geselecteerdeEigenaarIndex), KlantViewModel)
                Dim varEigenaarID As Integer = varEigenaar.ID

                Dim varBedragVooruitBetalingen As Decimal = 0D
                If Me.chkVoorschotten.Checked Then
                    ' Same advance calculation as the preview, done per owner.
                    varBedragVooruitBetalingen = EindafrekeningController.GetBedragVooruitBetalingen(varEigenaarID, Me.dtTotEnMet.DateTime, Me.dtVoorschotTotEnMet.EditValue, Me.chkOpVertrekdatum.Checked)
                End If

                Dim varFacturenOpenstaand As New List(Of Reservering)
                If Me.chkOpenstaandeFacturen.Checked Then
                    varFacturenOpenstaand = EindafrekeningController.TeVerrekenenFacturen(varEigenaarID)
                    ' Invoices are filtered with the same inclusive date range as in the preview.
                    varFacturenOpenstaand = varFacturenOpenstaand.Where(Function(f) (f.Factuurdatum.Value >= Me.txtVanafFactuurdatum.DateTime) AndAlso (Not f.Factuurdatum.Value > Me.txtTotEnMetFactuurdatum.DateTime)).ToList
                    ' The invoices grid is refreshed for each owner, so after the loop it shows
                    ' the last owner's invoices.
                    SetFacturen(varFacturenOpenstaand)
                End If

                'doe de echte eindafrekening voor deze eigenaar

                Dim varAfrekening As EindAfrekening = varEindafrekeningController.GenereerEindafrekening(varEigenaarID,
                                                                                 Me.dtVanaf.DateTime,
                                                                                 Me.dtTotEnMet.DateTime,
                                                                                 varBedragVooruitBetalingen,
                                                                                 varFacturenOpenstaand.Select(Function(f) f.ID).ToList(),
                                                                                 chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, False)

                ' With "not negative" off, every owner passes. With it on, only owners whose
                ' amount to transfer is at least 0 pass. For example, -10 is skipped and 0 passes
                ' this test, though the zero check below may still skip it.
                If Not chkNietNegatief.Checked OrElse (chkNietNegatief.Checked AndAlso varAfrekening.AfTeDragenOmzet >= 0) Then
                    Dim varOverzichtAfrekening As EindAfrekening = Nothing
                    ' An overview settlement is built only when the overview option is checked,
                    ' and then over its own date range.
                    If chkOverzicht.Checked Then
                        Dim varReserveringenOpOverzichtAfrekening = New List(Of Reservering)

                        ' Without open invoices, the overview receives an empty invoice list.
                        If Me.chkOpenstaandeFacturen.Checked Then
                            ' Overzicht heeft ook alle facturen die niet meer open staan (dus verrekend zijn bij een hierniet onderstaande factuur)
                            varReserveringenOpOverzichtAfrekening =
                                ReserveringLijstController.GetHistorieLijstReserveringenKlant(varEigenaarID)
                            ' Keeps invoices from the owner's history that have an invoice date
                            ' inside the inclusive overview range and are already marked as
                            ' settled in a settlement. Undated invoices and those not yet settled
                            ' drop out.
                            varReserveringenOpOverzichtAfrekening =
                                varReserveringenOpOverzichtAfrekening.Where(Function(f)
                                                                                If f.Factuurdatum.HasValue Then
                                                                                    If f.Factuurdatum.Value >= Me.txtVanafOverzicht.DateTime Then
                                                                                        If f.Factuurdatum.Value <=
                                                                                           Me.txtTotEnMetOverzicht.DateTime Then
                                                                                            Return f.VerrekendInEindafrekening.HasValue
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                                Return False
                                                                            End Function).ToList

                            ' The currently open invoices are added to the settled ones, so the
                            ' overview covers both.
                            varReserveringenOpOverzichtAfrekening.AddRange(varFacturenOpenstaand)
                        End If

                        'Of er een eindafrekening met overzicht wordt gemaakt: varOverzichtAfrekening wordt gevuld.
                        varOverzichtAfrekening =
                            varEindafrekeningController.GenereerEindafrekening(varEigenaarID,
                                                                               Me.txtVanafOverzicht.DateTime,
                                                                               Me.txtTotEnMetOverzicht.DateTime,
                                                                               varBedragVooruitBetalingen,
                                                                               varReserveringenOpOverzichtAfrekening.
                                                                                   Select(Function(f) f.ID).ToList(),
                                                                               chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, True)

                        ' With an overview, an owner is skipped only when both amounts are exactly
                        ' 0. With 0 for the settlement and 15 for the overview, the owner is still
                        ' exported.
                        If varAfrekening.AfTeDragenOmzet = 0.00D AndAlso varOverzichtAfrekening.AfTeDragenOmzet = 0.00D Then
                            Continue For
                        End If
                    Else
                        ' Without an overview, an amount of exactly 0 means no PDF for this owner
                        ' in the test zip.
                        If varAfrekening.AfTeDragenOmzet = 0.00D Then
                            Continue For
                        End If
                    End If

                    'Rapportages maken
                    If Not chkAlleenOverzicht.Visible OrElse Not chkAlleenOverzicht.Checked Then
                        ' The main settlement PDF is left out only when "only overview" is both
                        ' visible and checked. That box is visible only while the overview option
                        ' is on.
                        Using varEindafrekeningRapport As New EindafrekeningReport
                            Using brcontroller As New ReserveringLayoutBeheerController

                                ' The layout is chosen by the owner's language. When no language
                                ' layout or no report data comes back, the report is exported with
                                ' the layout it already has.
                                Dim varLayoutTaal = brcontroller.GetForPrint(beforeReserveringLayouts.ElementAtOrDefault(0).ID, varEigenaar.Taal)
                                If varLayoutTaal IsNot Nothing AndAlso varLayoutTaal.Rapport IsNot Nothing Then
                                    Using varMemoryStream As New IO.MemoryStream(varLayoutTaal.Rapport)
                                        varEindafrekeningRapport.LoadLayout(varMemoryStream)
                                    End Using
                                End If
                                ' Binding happens after LoadLayout so that the loaded layout does
                                ' not replace the data source.
                                varEindafrekeningRapport.BindingSource1.DataSource = varAfrekening
                                ' The file is named after the owner code, so two selected owners
                                ' with the same code would overwrite each other's PDF.
                                varEindafrekeningRapport.ExportToPdf($"{tempDir}/{varAfrekening.Eigenaar.Code }.pdf")
                            End Using
                        End Using
                    End If

                    ' The overview PDF is written whenever an overview was built, including when
                    ' "only overview" is checked.
                    If varOverzichtAfrekening IsNot Nothing Then
                        'maak een pdf van de overzicht-eindafrekening in de tijdelijke map
                        Using varEindafrekeningRapport As New EindafrekeningReport
                            Using brcontroller As New ReserveringLayoutBeheerController

                                Dim varLayoutTaal = brcontroller.GetForPrint(beforeReserveringLayouts.ElementAtOrDefault(0).ID, varEigenaar.Taal)
                                If varLayoutTaal IsNot Nothing AndAlso varLayoutTaal.Rapport IsNot Nothing Then
                                    Using varMemoryStream As New IO.MemoryStream(varLayoutTaal.Rapport)
                                        varEindafrekeningRapport.LoadLayout(varMemoryStream)
                                    End Using
                                End If
                                varEindafrekeningRapport.BindingSource1.DataSource = varOverzichtAfrekening
                                ' The overview file gets the suffix "Overzicht" next to the same
                                ' owner code.
                                varEindafrekeningRapport.ExportToPdf($"{tempDir}/{varOverzichtAfrekening.Eigenaar.Code }Overzicht.pdf")
                            End Using
                        End Using
                    End If
                End If
            Next
            'maak een zipbestand in tempdir waar de pdf's in komen
            Dim destZipDirectory As String = CreateUniqueTempDirectory()
            ' The zip goes into a second temp folder so that the archive is not written inside the
            ' folder being archived. An empty source folder, when every owner was skipped, still
            ' gives an empty zip.
            ZipFile.CreateFromDirectory(tempDir, destZipDirectory & "/proefzending.zip")

            'toon de savefiledialog pas nadat het zipbestand klaar is
            Dim varDialoog As New XtraSaveFileDialog
            varDialoog.Filter = "Zip File|*.zip"
            varDialoog.FileName = "proefzending.zip"
            varDialoog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            If varDialoog.ShowDialog(Me) = DialogResult.OK Then
                If Not String.IsNullOrWhiteSpace(varDialoog.FileName) Then
                    ' The prepared zip is copied, not moved, and an existing file at the chosen
                    ' path is overwritten.
                    File.Copy($"{destZipDirectory}\proefzending.zip", varDialoog.FileName, True)
                End If
            End If
        Catch ex As Exception
            ' The full exception text is shown. Earlier owners' PDFs stay in the temp folder, and
            ' the save dialog is skipped.
            XtraMessageBox.Show(Me, ex.ToString, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Try
                ' Closing the wait form is wrapped in its own Try, so a failure before it was
                ' shown cannot stop the buttons from being enabled again.
                SplashScreenManager.CloseForm(False)
            Catch ex As Exception

            End Try
            ' Enabling the buttons again also lets the form close.
            btnAnnuleren.Enabled = True
            btnProefzending.Enabled = True
            btnVerzenden.Enabled = True
        End Try
    End Sub

    Private Sub frmBatchEindafrekening_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' While a batch runs, the cancel button is disabled, and any close request, including the
        ' title-bar button, is cancelled.
        If btnAnnuleren.Enabled = False Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Verstuur een mail
    ''' </summary>
    Private Function VerstuurMail(email As String, onderwerp As String, bericht As RichEditDocumentServer, attachment As IO.Stream, attachmentName As String, attachmentOverzicht As IO.Stream, attachmentNameOverzicht As String, template As String, afrekeningId As Integer) As Boolean
        ' A blank address ends the function with the default False, and nothing is sent or
        ' attached.
        If String.IsNullOrWhiteSpace(email) Then
            Exit Function
        End If

        ' The online settings supply the sender, the reply address, the transactional key and the
        ' sender choice used below.
        Dim varInstellingen As InstellingenOnline = OnlineInstellingenBeheerController.InstanceGet.GetObservableObject()

        ' The current cursor is saved so that the Finally block can restore it even when sending
        ' throws.
        Dim varOriginalCursor As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim varAttachments As New List(Of System.Net.Mail.Attachment)
            ' The main PDF attachment wraps the caller's stream. The caller owns that stream and
            ' disposes it after this function returns.
            Dim base As New System.Net.Mail.Attachment(attachment, attachmentName, Net.Mime.MediaTypeNames.Application.Pdf)
            base.ContentDisposition.DispositionType = Net.Mime.DispositionTypeNames.Attachment

            ' The same visibility-and-checked test as the export steps decides whether the main
            ' PDF is attached.
            If Not chkAlleenOverzicht.Visible OrElse Not chkAlleenOverzicht.Checked Then
                varAttachments.Add(base)
            End If
            ' The overview is attached only when the caller passed a stream, which the sending
            ' batch does only with the overview option on.
            If attachmentOverzicht IsNot Nothing Then
                Dim overzicht As New System.Net.Mail.Attachment(attachmentOverzicht, attachmentNameOverzicht, Net.Mime.MediaTypeNames.Application.Pdf)
                overzicht.ContentDisposition.DispositionType = Net.Mime.DispositionTypeNames.Attachment
                varAttachments.Add(overzicht)
            End If
            ' With a transactional key and a template, the mail goes through the template service,
            ' and the SMTP path below is not used.
            If Not String.IsNullOrWhiteSpace(varInstellingen.MailChimpTransactionalKey) AndAlso Not String.IsNullOrWhiteSpace(template) Then
                'gebruik Mandrill ipv algemene SMTP-server.
                Using varReserveringBeheerController As New ReserveringBeheerController
                    ' The stored settlement is read by its id so that its reservation placeholder
                    ' can fill the template. The rich-text body prepared by the caller is not used
                    ' on this path.
                    varReserveringBeheerController.Read(afrekeningId)
                    _mandrillController.Send(template, onderwerp, varReserveringBeheerController.GetReportPlaceholder.Reservering, email, "", "", varAttachments)
                End Using
                ' Returns True as soon as the template service call completes without throwing.
                Return True
            End If

            ' SMTP path. The sender is chosen from the settings, the attachments are copied onto
            ' the message, and the merged rich text becomes the body.
            Using emailMessage As New Net.Mail.MailMessage
                ' With InNameOf and UseGarrofenSmtp, the message goes out from a fixed no-reply
                ' sender and replies go to the configured address. Otherwise it is sent directly
                ' from the configured address.
                If varInstellingen.InNameOf AndAlso varInstellingen.UseGarrofenSmtp Then
                    emailMessage.From = New Net.Mail.MailAddress("noreply@mailservice.example", varInstellingen.EmailNaam)
                    emailMessage.ReplyToList.Add(New Net.Mail.MailAddress(varInstellingen.EmailAdres, varInstellingen.EmailNaam))
                Else
                    emailMessage.From = New Net.Mail.MailAddress(varInstellingen.EmailAdres, varInstellingen.EmailNaam)
                End If

                emailMessage.Subject = onderwerp
                For Each varAttachment As Net.Mail.Attachment In varAttachments
                    emailMessage.Attachments.Add(varAttachment)
                Next


                ' The owner's address is the only recipient.
                emailMessage.[To].Add(email)
                ' The exporter writes the mail-merged document into the message body. Send runs
                ' inside its Using block while the exporter is still alive.
                Using exporter As New RichEditMailMessageExporter(bericht, emailMessage)
                    exporter.Export()
                    MailController.Send(emailMessage)
                End Using
            End Using
            ' Success means only that no exception was thrown. Send errors reach the caller's
            ' Catch, which records the owner as failed.
            Return True
        Finally
            ' The cursor is restored in Finally, whether sending succeeded or threw.
            Cursor.Current = varOriginalCursor
        End Try

    End Function

    ''' <summary>
    ''' Hidden action, shown only when Ctrl is held while the form loads. It reads settlements
    ''' already stored for the period, without generating new ones, exports a PDF per owner into a
    ''' folder the user picks, and mails or prints each one, recording the outcomes in Result. It
    ''' always ends by closing with OK unless the user answers No.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDeBatchWiltStartenEenmaalGes, "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Try


            'Berich wordt opgehaald uit eindafrekeningmail Layouts();
            Dim reserveringLayouts As BindingList(Of ReserveringLayoutLijstItem) = ReserveringLayoutLijstController.InstanceGet.FetchAll()
            ' Same email-layout query as the other batches. A missing layout throws inside the
            ' per-owner Try and is recorded as a failure.
            Dim beforeReserveringLayouts = reserveringLayouts.Where(Function(l) l.LayoutType = LayoutType.EindafrekeningEmail)

            Using varDialoog As New FolderBrowserDialog
                varDialoog.Description =
                My.Resources.UIStrings.SelecteerDeMapWaarinUDeVoorbeeldenWiltPlaa
                If varDialoog.ShowDialog(Me) = DialogResult.OK Then
                    SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)

                    ' A folder path that does not exist is reported, and the method returns
                    ' without processing any owner.
                    If Not System.IO.Directory.Exists(varDialoog.SelectedPath) Then
                        XtraMessageBox.Show(Me,
                            $"De gekozen map ({varDialoog.SelectedPath}) bestaat niet, probeer het opnieuw.")
                        Exit Sub
                    End If

                    ' The buttons are disabled for the run, and the Finally block enables them
                    ' again.
                    btnAnnuleren.Enabled = False
                    btnProefzending.Enabled = False
                    btnVerzenden.Enabled = False

                    Dim varEigenaarID As Integer = 0
                    Dim varFacturenOpenstaand As New List(Of Reservering)
                    Dim varAfrekening As EindAfrekening = Nothing
                    ' Each selected owner is handled in its own Try, so one failure is recorded in
                    ' Result and the loop moves on to the next owner.
                    For Each geselecteerdeEigenaarIndex As Integer In GridViewEigenaren.GetSelectedRows()
                        Dim varEigenaar = CType(GridViewEigenaren.GetRow(geselecteerdeEigenaarIndex), KlantViewModel)
                        Try
                            varEigenaarID = varEigenaar.ID

                            'Maak een standaard batch met een email met standaard datums
                            varAfrekening =
                                EindafrekeningController.
                                    ReadEindAfrekening(varEigenaar.ID,
                                        CType(
                                            Me.dtVanaf.EditValue, Date),
                                        CType(
                                            Me.dtTotEnMet.EditValue, Date))

                            If varAfrekening IsNot Nothing Then
                                Using varEindafrekeningRapport As New EindafrekeningReport
                                    Using brcontroller As New ReserveringLayoutBeheerController

                                        Dim varLayout As ReserveringLayoutTaal = brcontroller.GetForPrint(beforeReserveringLayouts.ElementAtOrDefault(0).ID, varEigenaar.Taal)
                                        ' All work for an owner depends on a usable layout.
                                        ' Without one, nothing is exported, mailed or printed, and
                                        ' no Result entry is added.
                                        If varLayout IsNot Nothing AndAlso varLayout.Rapport IsNot Nothing Then
                                            Using varMemoryStream As New IO.MemoryStream(varLayout.Rapport)
                                                varEindafrekeningRapport.LoadLayout(varMemoryStream)
                                            End Using


                                            ' After binding, a BindingSource data source on the
                                            ' report is swapped for an ObjectDataSource wrapping
                                            ' the same settlement. The report then binds to the
                                            ' object itself.
                                            varEindafrekeningRapport.BindingSource1.DataSource = varAfrekening
                                            If TypeOf varEindafrekeningRapport.DataSource Is BindingSource Then
                                                Dim objectDataSource As New ObjectDataSource()
                                                objectDataSource.DataSource = CType(varEindafrekeningRapport.DataSource, BindingSource).DataSource
                                                DevExpress.XtraReports.DataSourceManager.ReplaceDataSource(varEindafrekeningRapport, varEindafrekeningRapport.DataSource, objectDataSource, False)
                                            End If
                                            ' The PDF is saved in the chosen folder under the
                                            ' owner code, before any mail or print.
                                            varEindafrekeningRapport.ExportToPdf(
                                                $"{varDialoog.SelectedPath}/{varAfrekening.Eigenaar.Code}.pdf")
                                            ' Owners with an email address get a mail. The others
                                            ' get a printed copy.
                                            If Not String.IsNullOrWhiteSpace(varEigenaar.Email) Then
                                                Using brief As New BriefReserveringDesigner(BriefType.Email, varLayout.EmailTekst)
                                                    ' The mail-merge record combines the settlement with
                                                    ' the owner id. The empty string is passed as-is.
                                                    brief.ReserveringMailMergeBindingSource.DataSource = New ReserveringMailMerge(varAfrekening, "", varEigenaarID)
                                                    Using richMailDocumentServer As New RichEditDocumentServer
                                                        richMailDocumentServer.RtfText = varLayout.EmailTekst
                                                        richMailDocumentServer.Options.MailMerge.DataSource = brief.ReserveringMailMergeBindingSource
                                                        richMailDocumentServer.Options.MailMerge.ViewMergedData = True
                                                        ' Merged numbers use a comma as decimal separator
                                                        ' and a dot as group separator, so 1234.5 is
                                                        ' rendered as 1.234,50 when the field mask shows two
                                                        ' decimals.
                                                        richMailDocumentServer.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                                                        richMailDocumentServer.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."
                                                        Using ms As New MemoryStream
                                                            ' The report is exported a second time into memory.
                                                            ' Rewinding to position 0 lets the attachment read
                                                            ' the PDF from its start.
                                                            varEindafrekeningRapport.ExportToPdf(ms)
                                                            ms.Position = 0
                                                            ' No overview stream is passed here, so the mail
                                                            ' carries only the settlement PDF, named after the
                                                            ' settlement number.
                                                            VerstuurMail(varEigenaar.Email, varLayout.EmailOnderwerp, richMailDocumentServer, ms, $"{varAfrekening.Nummer}.pdf", Nothing, Nothing, varLayout.MailTemplate, varAfrekening.Id)
                                                        End Using
                                                    End Using
                                                End Using
                                                ' Recorded as mailed with the amount to transfer and
                                                ' the owner's bank details. The result of
                                                ' VerstuurMail is not checked.
                                                Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Email = True, .Bedrag = varAfrekening.AfTeDragenOmzet, .Iban = varEigenaar.IBAN, .Bic = varEigenaar.BIC, .Beschrijving = "Factuur " + varAfrekening.Nummer.ToString})
                                            Else
                                                ' Printing goes straight to the default printer
                                                ' without a margins prompt.
                                                varEindafrekeningRapport.ShowPrintMarginsWarning = False
                                                Using varPrintTool As New ReportPrintTool(varEindafrekeningRapport, False)
                                                    varPrintTool.Print()
                                                End Using
                                                Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Afgedrukt = True, .Bedrag = varAfrekening.AfTeDragenOmzet, .Iban = varEigenaar.IBAN, .Bic = varEigenaar.BIC, .Beschrijving = "Factuur " + varAfrekening.Nummer.ToString})

                                            End If
                                        End If

                                    End Using

                                End Using

                            End If


                        Catch ex As Exception
                            ' A failure after the settlement was read keeps its amount and number
                            ' in the entry. Otherwise only the message is stored.
                            If varAfrekening IsNot Nothing Then
                                Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Mislukt = True, .Message = ex.Message, .Bedrag = varAfrekening.AfTeDragenOmzet, .Iban = varEigenaar.IBAN, .Bic = varEigenaar.BIC, .Beschrijving = "Factuur " + varAfrekening.Nummer.ToString})
                            Else
                                Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Mislukt = True, .Message = ex.Message})
                            End If
                        End Try
                    Next
                End If
            End Using
        Catch ex As Exception
            ' An error outside the per-owner handling, such as fetching layouts, shows the full
            ' exception text.
            XtraMessageBox.Show(Me, ex.ToString, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Try
                SplashScreenManager.CloseForm(False)
            Catch ex As Exception

            End Try
            btnAnnuleren.Enabled = True
            btnProefzending.Enabled = True
            btnVerzenden.Enabled = True
        End Try
        ' Reached on every path except the first No: a cancelled folder dialog, a missing folder
        ' or an error all still close the form with OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Real batch. For each selected owner it checks the amounts, stores the settlement unless only
    ''' the overview is wanted, exports PDFs to a temp folder, then mails or prints. It records an
    ''' outcome per owner and finally offers all PDFs as one zip.
    ''' </summary>
    Private Sub btnVerzenden_Click(sender As Object, e As EventArgs) Handles btnVerzenden.Click
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDeBatchWiltStartenEenmaalGes, "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Try
            Dim reserveringLayouts As BindingList(Of ReserveringLayoutLijstItem) = ReserveringLayoutLijstController.InstanceGet.FetchAll()
            Dim beforeReserveringLayouts = reserveringLayouts.Where(Function(l) l.LayoutType = LayoutType.EindafrekeningEmail)
            ' All PDFs of this run are collected here, one folder per run.
            Dim destDirectory As String = CreateUniqueTempDirectory()
            'tempdir laten doorgaan over gemaakte mappen.
            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)

            btnAnnuleren.Enabled = False
            btnProefzending.Enabled = False
            btnVerzenden.Enabled = False

            ' These variables live outside the loop. The advance amount and the settlement are
            ' reset for each owner, so values from an earlier owner do not leak into this one.
            Dim varEigenaarID As Integer = 0
            Dim varBedragVooruitBetalingen As Decimal = 0D
            Dim varFacturenOpenstaand As New List(Of Reservering)
            Dim varAfrekening As EindAfrekening = Nothing
            For Each geselecteerdeEigenaarIndex As Integer In GridViewEigenaren.GetSelectedRows()
                Dim varEigenaar = CType(GridViewEigenaren.GetRow(geselecteerdeEigenaarIndex), KlantViewModel)
                Try
                    varEigenaarID = varEigenaar.ID

                    ' Reset for each owner, so an owner without advance settlement never inherits
                    ' the previous owner's amount.
                    varBedragVooruitBetalingen = 0D
                    If Me.chkVoorschotten.Checked Then
                        varBedragVooruitBetalingen = EindafrekeningController.GetBedragVooruitBetalingen(varEigenaarID, Me.dtTotEnMet.DateTime, Me.dtVoorschotTotEnMet.EditValue, Me.chkOpVertrekdatum.Checked)
                    End If

                    ' The open-invoice list is replaced only when the option is checked. Otherwise
                    ' it stays the empty list created before the loop.
                    If Me.chkOpenstaandeFacturen.Checked Then
                        varFacturenOpenstaand = EindafrekeningController.TeVerrekenenFacturen(varEigenaarID)
                        ' Same inclusive invoice-date range as the preview. Invoices without a
                        ' date are excluded explicitly.
                        varFacturenOpenstaand = varFacturenOpenstaand.Where(Function(f)
                                                                                If f.Factuurdatum.HasValue Then
                                                                                    If f.Factuurdatum.Value >= Me.txtVanafFactuurdatum.DateTime Then
                                                                                        Return f.Factuurdatum.Value <= Me.txtTotEnMetFactuurdatum.DateTime
                                                                                    End If
                                                                                End If
                                                                                Return False
                                                                            End Function).ToList
                        SetFacturen(varFacturenOpenstaand)
                    End If

                    'doe de echte eindafrekening voor deze eigenaar
                    varAfrekening = Nothing
                    ' The settlement was set to Nothing just before this call, so if generation
                    ' throws, the Catch below records the failure without this or an earlier
                    ' owner's figures.
                    varAfrekening = varEindafrekeningController.GenereerEindafrekening(varEigenaarID,
                                                                                            Me.dtVanaf.DateTime,
                                                                                            Me.dtTotEnMet.DateTime,
                                                                                            varBedragVooruitBetalingen,
                                                                                            varFacturenOpenstaand.Select(Function(f) f.ID).ToList(),
                                                                                            chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, False)

                    ' With "not negative" checked, a negative amount to transfer is recorded as a
                    ' failure, and nothing is saved, exported or sent for this owner.
                    If chkNietNegatief.Checked AndAlso varAfrekening.AfTeDragenOmzet < 0 Then
                        Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Mislukt = True, .Message = "Geen af te dragen omzet voor deze eigenaar."})
                        Continue For
                    End If

                    Dim varOverzichtAfrekening As EindAfrekening = Nothing
                    ' The overview is built as in the test run. It is generated only and never
                    ' saved.
                    If Me.chkOverzicht.Checked Then
                        Dim varReserveringenOpOverzichtAfrekening = New List(Of Reservering)

                        If Me.chkOpenstaandeFacturen.Checked Then
                            ' Overzicht heeft ook alle facturen die niet meer open staan (dus verrekend zijn bij een hierniet onderstaande factuur)
                            varReserveringenOpOverzichtAfrekening = ReserveringLijstController.GetHistorieLijstReserveringenKlant(varEigenaarID)
                            ' Keeps history invoices dated inside the inclusive overview range
                            ' that are already marked as settled. The currently open invoices are
                            ' added to them afterwards.
                            varReserveringenOpOverzichtAfrekening = varReserveringenOpOverzichtAfrekening.Where(Function(f)
                                                                                                                    If f.Factuurdatum.HasValue Then
                                                                                                                        If f.Factuurdatum.Value >= Me.txtVanafOverzicht.DateTime Then
                                                                                                                            If f.Factuurdatum.Value <= Me.txtTotEnMetOverzicht.DateTime Then
                                                                                                                                Return f.VerrekendInEindafrekening.HasValue
                                                                                                                            End If
                                                                                                                        End If
                                                                                                                    End If
                                                                                                                    Return False
                                                                                                                End Function).ToList

                            varReserveringenOpOverzichtAfrekening.AddRange(varFacturenOpenstaand)
                        End If


                        varOverzichtAfrekening = varEindafrekeningController.GenereerEindafrekening(varEigenaarID,
                                                                                                    Me.txtVanafOverzicht.DateTime,
                                                                                                    Me.txtTotEnMetOverzicht.DateTime,
                                                                                                    varBedragVooruitBetalingen,
                                                                                                    varReserveringenOpOverzichtAfrekening.Select(Function(f) f.ID).ToList(),
                                                                                                    chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, True)

                        ' Both amounts exactly 0 means there is nothing to send, and the owner is
                        ' recorded as failed with the same message as the negative case.
                        If varAfrekening.AfTeDragenOmzet = 0.00D AndAlso varOverzichtAfrekening.AfTeDragenOmzet = 0.00D Then
                            Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Mislukt = True, .Message = "Geen af te dragen omzet voor deze eigenaar."})
                            Continue For
                        End If
                    Else
                        ' Without an overview, a zero amount is recorded as failed and skipped.
                        If varAfrekening.AfTeDragenOmzet = 0.00D Then
                            Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Mislukt = True, .Message = "Geen af te dragen omzet voor deze eigenaar."})
                            Continue For
                        End If
                    End If

                    If Not chkAlleenOverzicht.Visible OrElse Not chkAlleenOverzicht.Checked Then
                        ' Only here is the settlement stored. It uses the same arguments as the
                        ' check above and replaces varAfrekening, so number, id and amount below
                        ' come from the stored one. With "only overview", the generated, unstored
                        ' settlement is used in the mail and in Result.
                        varAfrekening = varEindafrekeningController.EindafrekeningMakenEnOpslaan(varEigenaarID,
                                                                                                Me.dtVanaf.DateTime,
                                                                                                Me.dtTotEnMet.DateTime,
                                                                                                varBedragVooruitBetalingen,
                                                                                                varFacturenOpenstaand.Select(Function(f) f.ID).ToList(),
                                                                                                chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, False)

                    End If

                    'Rapportages maken
                    Using varEindafrekeningRapport As New EindafrekeningReport
                        ' Two reports are used so that the main settlement and the overview can be
                        ' exported and printed independently.
                        Using varOverzichtEindafrekeningRapport As New EindafrekeningReport

                            Using brcontroller As New ReserveringLayoutBeheerController

                                Dim varLayout As ReserveringLayoutTaal = brcontroller.GetForPrint(beforeReserveringLayouts.ElementAtOrDefault(0).ID, varEigenaar.Taal)
                                If varLayout IsNot Nothing AndAlso varLayout.Rapport IsNot Nothing Then
                                    ' Each report reads the layout bytes from its own
                                    ' MemoryStream, because one stream would already be at its end
                                    ' after the first LoadLayout.
                                    Using varMemoryStream As New IO.MemoryStream(varLayout.Rapport)
                                        varEindafrekeningRapport.LoadLayout(varMemoryStream)
                                    End Using
                                    Using varOverzichtMemoryStream As New IO.MemoryStream(varLayout.Rapport)
                                        varOverzichtEindafrekeningRapport.LoadLayout(varOverzichtMemoryStream)
                                    End Using
                                    varEindafrekeningRapport.BindingSource1.DataSource = varAfrekening
                                    ' The BindingSource is replaced by an ObjectDataSource over
                                    ' the same settlement, as in the read-only batch.
                                    If TypeOf varEindafrekeningRapport.DataSource Is BindingSource Then
                                        Dim objectDataSource As New ObjectDataSource()
                                        objectDataSource.DataSource = CType(varEindafrekeningRapport.DataSource, BindingSource).DataSource
                                        DevExpress.XtraReports.DataSourceManager.ReplaceDataSource(varEindafrekeningRapport, varEindafrekeningRapport.DataSource, objectDataSource, False)
                                    End If

                                    If Not chkAlleenOverzicht.Visible OrElse Not chkAlleenOverzicht.Checked Then
                                        ' The file is named after the owner code, as in the test
                                        ' run, and is left out when only the overview is wanted.
                                        varEindafrekeningRapport.ExportToPdf($"{destDirectory}/{varAfrekening.Eigenaar.Code }.pdf")
                                    End If
                                    'maak een pdf in de tempdir van het overzicht.
                                    varOverzichtEindafrekeningRapport.BindingSource1.DataSource = varOverzichtAfrekening
                                    ' The overview report is bound even when there is no overview,
                                    ' but it is exported, attached and printed only with the
                                    ' overview option checked.
                                    If chkOverzicht.Checked Then
                                        If TypeOf varOverzichtEindafrekeningRapport.DataSource Is BindingSource Then
                                            Dim objectDataSource As New ObjectDataSource()
                                            objectDataSource.DataSource = CType(varOverzichtEindafrekeningRapport.DataSource, BindingSource).DataSource
                                            DevExpress.XtraReports.DataSourceManager.ReplaceDataSource(varOverzichtEindafrekeningRapport, varOverzichtEindafrekeningRapport.DataSource, objectDataSource, False)
                                        End If
                                        ' The overview PDF is named from the main settlement's
                                        ' owner code with the suffix "Overzicht".
                                        varOverzichtEindafrekeningRapport.ExportToPdf($"{destDirectory}/{varAfrekening.Eigenaar.Code }Overzicht.pdf")
                                    End If

                                    'Emails maken
                                    If Not String.IsNullOrWhiteSpace(varEigenaar.Email) Then
                                        Using brief As New BriefReserveringDesigner(BriefType.Email, varLayout.EmailTekst)
                                            brief.ReserveringMailMergeBindingSource.DataSource = New ReserveringMailMerge(varAfrekening, "", varEigenaarID)
                                            Using richMailDocumentServer As New RichEditDocumentServer
                                                ' The mail body is the layout's rich text, merged
                                                ' with the settlement record.
                                                richMailDocumentServer.RtfText = varLayout.EmailTekst
                                                richMailDocumentServer.Options.MailMerge.DataSource = brief.ReserveringMailMergeBindingSource
                                                richMailDocumentServer.Options.MailMerge.ViewMergedData = True
                                                ' Merged numbers use a comma for decimals and a dot
                                                ' for thousands, so 2500.75 appears as 2.500,75
                                                ' under a two-decimal mask.
                                                richMailDocumentServer.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                                                richMailDocumentServer.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."
                                                If chkOverzicht.Checked Then
                                                    ' Both PDFs are rendered into memory and rewound
                                                    ' before attaching. VerstuurMail still drops the
                                                    ' main one when "only overview" applies.
                                                    Using ms As New MemoryStream,
                                                          msOverzicht As New MemoryStream
                                                        varEindafrekeningRapport.ExportToPdf(ms)
                                                        varOverzichtEindafrekeningRapport.ExportToPdf(msOverzicht)
                                                        ms.Position = 0
                                                        msOverzicht.Position = 0
                                                        ' The overview attachment always has the fixed name
                                                        ' "Overzicht.pdf". The main one is named after the
                                                        ' settlement number.
                                                        VerstuurMail(varEigenaar.Email, varLayout.EmailOnderwerp, richMailDocumentServer, ms, $"{varAfrekening.Nummer}.pdf", msOverzicht, $"Overzicht.pdf", varLayout.MailTemplate, varAfrekening.Id)
                                                    End Using
                                                Else
                                                    Using ms As New MemoryStream
                                                        'Eindafrekening maken
                                                        varEindafrekeningRapport.ExportToPdf(ms)
                                                        ms.Position = 0
                                                        VerstuurMail(varEigenaar.Email, varLayout.EmailOnderwerp, richMailDocumentServer, ms, $"{varAfrekening.Nummer}.pdf", Nothing, Nothing, varLayout.MailTemplate, varAfrekening.Id)
                                                    End Using
                                                End If

                                            End Using
                                        End Using
                                        ' Recorded as mailed with the amount and bank details. The
                                        ' result of VerstuurMail is not checked.
                                        Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Email = True, .Bedrag = varAfrekening.AfTeDragenOmzet, .Iban = varEigenaar.IBAN, .Bic = varEigenaar.BIC, .Beschrijving = "Factuur " + varAfrekening.Nummer.ToString})
                                    Else
                                        ' Owners without an email address get a printout on the
                                        ' default printer, without the margins warning.
                                        varEindafrekeningRapport.ShowPrintMarginsWarning = False
                                        Using varPrintTool As New ReportPrintTool(varEindafrekeningRapport, False)
                                            varPrintTool.Print()
                                        End Using
                                        ' The overview is printed as a second document, only when
                                        ' the overview option is on.
                                        If chkOverzicht.Checked Then
                                            varOverzichtEindafrekeningRapport.ShowPrintMarginsWarning = False
                                            Using varPrintTool2 As New ReportPrintTool(varOverzichtEindafrekeningRapport, False)
                                                varPrintTool2.Print()
                                            End Using
                                        End If
                                        Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Afgedrukt = True, .Bedrag = varAfrekening.AfTeDragenOmzet, .Iban = varEigenaar.IBAN, .Bic = varEigenaar.BIC, .Beschrijving = "Factuur " + varAfrekening.Nummer.ToString})
                                    End If
                                End If
                            End Using
                        End Using
                    End Using
                Catch ex As Exception
                    ' The entry keeps the amount and number only when a settlement object exists.
                    ' It can be the generated one or the stored one, depending on where the
                    ' failure happened.
                    If varAfrekening IsNot Nothing Then
                        Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Mislukt = True, .Message = ex.Message, .Bedrag = varAfrekening.AfTeDragenOmzet, .Iban = varEigenaar.IBAN, .Bic = varEigenaar.BIC, .Beschrijving = "Factuur " + varAfrekening.Nummer.ToString})
                    Else
                        Result.Add(New EindafrekeningResult() With {.Eigenaar = varEigenaar.Contactpersoon, .EigenaarNummer = varEigenaar.Code, .Mislukt = True, .Message = ex.Message})
                    End If
                End Try

            Next
            'Pack all pdf files into a zip file
            'Zip naam
            Dim destZipDirectory As String = CreateUniqueTempDirectory()
            ' The zip goes into a second temp folder so that the archive is not written inside the
            ' folder being zipped. Owners that failed or were skipped simply have no PDF in it.
            ZipFile.CreateFromDirectory(destDirectory, destZipDirectory & "/eindafrekeningen.zip")

            Dim varDialoog As New XtraSaveFileDialog
            varDialoog.Filter = "Zip File|*.zip"
            varDialoog.FileName = "eindafrekeningen.zip"
            varDialoog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            ' Cancelling this dialog leaves the zip in the temp folder. Mails and prints have
            ' already happened by then.
            If varDialoog.ShowDialog(Me) = DialogResult.OK Then
                If Not String.IsNullOrWhiteSpace(varDialoog.FileName) Then
                    ' The prepared zip is copied, and an existing file at the chosen path is
                    ' overwritten.
                    File.Copy($"{destZipDirectory}\eindafrekeningen.zip", varDialoog.FileName, True)
                End If
            End If
        Catch ex As Exception
            ' Only errors outside the per-owner Try end up here, for example while zipping or
            ' fetching layouts.
            XtraMessageBox.Show(Me, ex.ToString, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Try
                ' Closing the wait form is guarded, so an error there cannot stop the buttons from
                ' being enabled again.
                SplashScreenManager.CloseForm(False)
            Catch ex As Exception

            End Try
            btnAnnuleren.Enabled = True
            btnProefzending.Enabled = True
            btnVerzenden.Enabled = True
        End Try

        ' The form always closes with OK after a confirmed run, so the caller can read Result even
        ' when some owners failed.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub chkOpVertrekdatum_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpVertrekdatum.CheckedChanged
        ' Changing whether dates count from the departure date affects both the advance amount and
        ' the generation, so the preview is recomputed.
        LoadEindafrekening()
    End Sub

    Private Sub dtVoorschotTotEnMet_EditValueChanged(sender As Object, e As EventArgs) Handles dtVoorschotTotEnMet.EditValueChanged
        ' A new advance cut-off changes the advance amount, so the preview is recomputed.
        LoadEindafrekening()
    End Sub

    ''' <summary>
    ''' Holding Ctrl while the form opens reveals the button that processes stored settlements and
    ''' hides the overview option, which that button does not use.
    ''' </summary>
    Private Sub frmBatchEindafrekening_Load(sender As Object, e As EventArgs) Handles Me.Load
        If My.Computer.Keyboard.CtrlKeyDown Then
            Me.SimpleButton1.Visible = True
            Me.chkOverzicht.Visible = False
        End If
        ' Hidden at load, so the "only overview" checks in the batches count as false until the
        ' overview option is checked.
        Me.chkAlleenOverzicht.Visible = False

    End Sub


    ''' <summary>
    ''' The overview range and "only overview" are usable only while the overview option is checked.
    ''' The preview does not depend on them, so it is not recomputed.
    ''' </summary>
    Private Sub chkOverzicht_CheckedChanged(sender As Object, e As EventArgs) Handles chkOverzicht.CheckedChanged
        txtVanafOverzicht.Enabled = chkOverzicht.Checked
        txtTotEnMetOverzicht.Enabled = chkOverzicht.Checked
        ' Hiding the box again when the overview is unchecked makes any leftover checked state
        ' ignored, because the batches test Visible before Checked.
        chkAlleenOverzicht.Visible = chkOverzicht.Checked
    End Sub
End Class
