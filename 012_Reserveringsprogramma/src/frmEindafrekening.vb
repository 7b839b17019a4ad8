' Implements an owner's final settlement form: it builds a settlement for a period from the filter
' controls, shows its rent lines, extra lines and the open invoices that can be offset, and then
' previews, prints, emails, deletes or records a payment for it. Every filter change goes through
' GenereerEindafrekening, which asks EindafrekeningController for an unsaved settlement (Id 0) and
' passes it to LoadEindafrekening and SetValues. Printing or emailing an unsaved one first saves
' it through EindafrekeningMakenEnOpslaan. After that the period fields are locked and the offset
' list is rebuilt from the stored invoice ids. The flags varInViewUpdate and _manualChange stop
' values set by code from being treated as user input.
Option Compare Text
Imports Garrofen
Imports Microsoft.VisualBasic
Imports System.Printing
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraRichEdit
Imports System.Net.Http.Headers
Imports ServiceStack
Imports System.IO
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports DevExpress.XtraSpreadsheet.Commands
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.XtraBars.Commands
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared
Imports Garrofen.Data.Models
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraReports
Imports Garrofen.Utils
Imports Unity

''' <summary>
''' Registers itself with the reservation list observable in the constructor and removes itself
''' again in FormClosing, so the two calls must stay paired.
''' </summary>
Public Class frmEindafrekening
    Inherits DevExpress.XtraEditors.XtraForm
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Has a value only when an already saved settlement is opened; frmEindafrekening_Shown uses it
    ''' to lock the inputs and load that record.
    ''' </summary>
    Private varEindafrekeningId As Integer?
    ''' <summary>
    ''' The settlement on screen: either a freshly generated, unsaved one with Id 0, or a stored one
    ''' with a non-zero Id. Most button states depend on that Id.
    ''' </summary>
    Private varEindafrekening As EindAfrekening
    Private WithEvents varEindafrekeningController As New EindafrekeningController
    ''' <summary>
    ''' Id of the owner (klant) whose settlement is built; it is passed to every controller call and
    ''' is used to look up the layout language.
    ''' </summary>
    Private varEigenaar As Integer
    ''' <summary>
    ''' While True, GenereerEindafrekening returns at once, so editor values set by code, such as
    ''' Vanaf and TotEnMet in the constructor or in SetValues, do not trigger another regeneration.
    ''' </summary>
    Private varInViewUpdate As Boolean = False
    ''' <summary>
    ''' Chooses where LoadEindafrekening gets the offset invoices from: the stored
    ''' VerrekendeFactuurIds when True, or all of the owner's open invoices when False. It also
    ''' decides whether the check column can be edited.
    ''' </summary>
    Private varIsExisting As Boolean = False
    Private _mandrillController As IMandrillController
    ''' <summary>
    ''' Ids of the invoices ticked in the offset grid. It backs the unbound CheckMarkSelection
    ''' column and is handed to the controller when a settlement is generated or saved. Entries are
    ''' added only when absent, so it holds no duplicates.
    ''' </summary>
    Private _checkedFacturen As New List (Of Integer)

    ''' <summary>
    ''' True while a print or email run is busy, because EnableDisableButtons sets it to the inverse
    ''' of its argument.
    ''' </summary>
    Private _rekeningmaken As Boolean
    Public Sub New(eigenaar As Integer, eindafrekeningId As Integer?)
        ' Starts as True, so the advance is not filled in automatically until
        ' VoorschottenBerekenen has run once with the checkbox cleared, which resets this flag.
        _manualVoorschot = True
        ' Suppresses regeneration while the designer and the code below set editor values that
        ' raise change events.
        varInViewUpdate = True
        Try
            ' This call is required by the designer.
            InitializeComponent()
            btnAfdrukvoorbeeld.ImageOptions.Image = My.Resources.document_view
            btnAfdrukvoorbeeld.ImageOptions.LargeImage = My.Resources.document_view1
            btnAfdrukvoorbeeld.ImageOptions.SvgImage = My.Resources.svgImages.document_zoom_in

            btnAfdrukken.ImageOptions.Image = My.Resources.printer
            btnAfdrukken.ImageOptions.LargeImage = My.Resources.printer1
            btnAfdrukken.ImageOptions.SvgImage = My.Resources.svgImages.printer

            btnAnnuleren.ImageOptions.Image = My.Resources.undo
            btnAnnuleren.ImageOptions.LargeImage = My.Resources.undo1
            btnAnnuleren.ImageOptions.SvgImage = My.Resources.svgImages.undo

            btnVerwijderen.ImageOptions.Image = My.Resources.delete2
            btnVerwijderen.ImageOptions.LargeImage = My.Resources.document_delete
            btnVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete

            btnSluiten.ImageOptions.Image = My.Resources.exit1
            btnSluiten.ImageOptions.LargeImage = My.Resources.exit1
            btnSluiten.ImageOptions.SvgImage = My.Resources.svgImages.door_exit

            btnHerberekenen.ImageOptions.Image = My.Resources.refresh
            btnHerberekenen.ImageOptions.LargeImage = My.Resources.refresh1
            btnHerberekenen.ImageOptions.SvgImage = My.Resources.svgImages.refresh

            BarButtonItem1.ImageOptions.Image = My.Resources.refresh
            BarButtonItem1.ImageOptions.LargeImage = My.Resources.refresh1
            BarButtonItem1.ImageOptions.SvgImage = My.Resources.svgImages.refresh

            btnOp0Zetten.ImageOptions.Image = My.Resources.document_refresh
            btnOp0Zetten.ImageOptions.LargeImage = My.Resources.document_refresh
            btnOp0Zetten.ImageOptions.SvgImage = My.Resources.svgImages.document_delete_svg

            btnEmailen.ImageOptions.Image = My.Resources.mail1
            btnEmailen.ImageOptions.LargeImage = My.Resources.mail4
            btnEmailen.ImageOptions.SvgImage = My.Resources.svgImages.mail_open2

            btnBetalen.ImageOptions.SvgImage = My.Resources.svgImages.hand_money

            varEigenaar = eigenaar
            varEindafrekeningId = eindafrekeningId
            ' Add any initialization after the InitializeComponent() call.
            Dim vanmaand As Date = New Date(Date.Now.Year, Date.Now.Month, 1)
            Vanaf.EditValue = vanmaand.AddMonths(-1)
            TotEnMet.EditValue = vanmaand.AddDays(-1)
            GroupControl1.Text = My.Resources.UIStrings.Eindafrekening
            LabelControl2.Text = My.Resources.UIStrings.TotEnMet
            LabelControl1.Text = My.Resources.UIStrings.Vanaf
            btnAfdrukvoorbeeld.Caption = My.Resources.UIStrings.Voorbeeld
            btnAfdrukken.Caption = My.Resources.UIStrings.AfdrukkenOpslaan
            btnAnnuleren.Caption = My.Resources.UIStrings.Annuleren
            btnVerwijderen.Caption = My.Resources.UIStrings.Verwijderen_s
            btnSluiten.Caption = My.Resources.UIStrings.Sluiten
            btnHerberekenen.Caption = My.Resources.UIStrings.ProvisiesOpnieuwToekennen
            RibbonPage1.Text = My.Resources.UIStrings.Home
            RibbonPageGroup1.Text = My.Resources.UIStrings.Acties
            Text = My.Resources.UIStrings.EindafrekeningEigenaar
            lblVoorschotLabel.Text = My.Resources.UIStrings.Voorschot
            chkVoorschotten.Text = My.Resources.UIStrings.VoorschottenBerekenen
            GridViewFacturen.ViewCaption = My.Resources.UIStrings.Huuropbrengsten
            GridViewFacturenVerrekenen.ViewCaption = My.Resources.UIStrings.TeVerrekenenFacturen
            ' The delete button stays off until SetValues sees a saved settlement with a non-zero
            ' Id.
            btnVerwijderen.Enabled = False
            ' Hidden, so its handler only runs if this line is changed.
            btnOp0Zetten.Visibility = BarItemVisibility.Never
            CType(ReserveringLijstController.InstanceGet(), Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)).AddObserver(Me)
            txtFactuurdatum.EditValue = Date.Now.Date

            btnBetalen.Visibility = BarItemVisibility.Never
            ' The mail controller is resolved from the shared Unity container and later handed to
            ' frmMailMessage for template-based emails.
            _mandrillController = Garrofen.Shared.Container.RootContainer.Resolve(Of IMandrillController)()
        Finally
            ' Reset in Finally, so an exception during setup does not leave regeneration blocked
            ' for the rest of the form's life.
            varInViewUpdate = False
        End Try
        ' Only layouts of type Brief become entries in the print, preview and email menus; with
        ' none of them, FillSubMenu hides those three buttons.
        Dim layouts = ReserveringLayoutLijstController.InstanceGet().FetchAll().Where(Function(l) l.LayoutType = Garrofen.ReserveringsProgramma.Controllers.LayoutType.Brief)
        FillSubMenu(layouts)
    End Sub

    ''' <summary>
    ''' Public entry point that builds the first settlement once the constructor has finished and
    ''' varInViewUpdate is False again.
    ''' </summary>
    Public Sub Create()
        GenereerEindafrekening()
    End Sub

    ''' <summary>
    ''' Maps a boolean to a bar item visibility: True gives Always and False gives Never.
    ''' </summary>
    Private Function Visibility(visible As Boolean) As BarItemVisibility

        If visible Then
            Return BarItemVisibility.Always
        Else
            Return BarItemVisibility.Never
        End If
    End Function

    ''' <summary>
    ''' Builds one BarButtonItem for each layout and links that single item into the print, preview
    ''' and email popups. Each link carries its parent button in Data. All three click handlers are
    ''' attached to every item, and each handler returns early unless e.Link.Data is its own button,
    ''' so one click only does the action of the menu it came from.
    ''' </summary>
    Private Sub FillSubMenu(layouts As IEnumerable(Of ReserveringLayoutLijstItem))
        btnAfdrukken.Visibility = Visibility(layouts.Any())
        btnAfdrukvoorbeeld.Visibility = Visibility(layouts.Any())
        btnEmailen.Visibility = Visibility(layouts.Any())
        ' With no layouts the menus are left as they are; the buttons were already hidden above.
        If layouts.Count > 0 Then
            ' If a button's drop-down is not the designer popup, the items in that other popup are
            ' removed from the bar manager before the new entries are added.
            If btnAfdrukken.DropDownControl IsNot PopupMenuAfdrukken Then
                Dim popupMenu As PopupMenu
                popupMenu = btnAfdrukken.DropDownControl
                ' Runs backwards so that removing items does not shift the indexes still to be
                ' visited.
                For I As Integer = popupMenu.ItemLinks.Count - 1 To 0 Step -1
                    'menu removed
                    btnAfdrukken.Manager.Items.Remove(popupMenu.ItemLinks(I).Item)
                Next
            End If
            If btnAfdrukvoorbeeld.DropDownControl IsNot PopupMenuVoorbeeld Then
                Dim popupMenu As PopupMenu
                popupMenu = btnAfdrukvoorbeeld.DropDownControl
                For I As Integer = popupMenu.ItemLinks.Count - 1 To 0 Step -1
                    'menu removed
                    btnAfdrukvoorbeeld.Manager.Items.Remove(popupMenu.ItemLinks(I).Item)
                Next
            End If
            If btnEmailen.DropDownControl IsNot PopupMenuMailen Then
                Dim popupMenu As PopupMenu
                popupMenu = btnEmailen.DropDownControl
                For I As Integer = popupMenu.ItemLinks.Count - 1 To 0 Step -1
                    'menu removed
                    btnEmailen.Manager.Items.Remove(popupMenu.ItemLinks(I).Item)
                Next
            End If
            For Each layout as ReserveringLayoutLijstItem in layouts
                Dim item As New BarButtonItem With {.Caption = layout.Naam}
                With item
                    .Visibility = BarItemVisibility.Always
                    btnAfdrukken.Manager.Items.Add(item)
                    PopupMenuVoorbeeld.Manager.Items.Add (item)
                    PopupMenuMailen.Manager.Items.Add (item)
                    'menu added
                    PopupMenuAfdrukken.ItemLinks.Add(item).Data=btnAfdrukken
                    PopupMenuMailen.ItemLinks.Add (item).Data=btnEmailen
                    PopupMenuVoorbeeld.ItemLinks.Add (item).Data=btnAfdrukvoorbeeld
                    ' The layout ID in Tag is what the print, preview and email handlers pass to
                    ' GetForPrint to fetch the report and mail texts.
                    .Tag = layout.ID

                    .ActAsDropDown = True
                    AddHandler .ItemClick, AddressOf btnAfdrukken_ItemClick
                    AddHandler .ItemClick, AddressOf btnEmailen_ItemClick
                    AddHandler .ItemClick, AddressOf Afdrukvoorbeeld_ItemClick

                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens a stored settlement by id and shows the payment button, which is only offered for
    ''' settlements read from storage.
    ''' </summary>
    Private Sub LoadEindafrekening(id As Integer)
        varEindAfrekening = EindafrekeningController.ReadEindAfrekening(id)
        btnBetalen.Visibility = BarItemVisibility.Always
        LoadEindafrekening()
    End Sub

    ''' <summary>
    ''' Returns at once while varInViewUpdate is set. The advance is recalculated first, so the
    ''' amount in txtVoorschot that is passed to the controller is current. Errors are shown in a
    ''' message box instead of being raised.
    ''' </summary>
    Private Sub GenereerEindafrekening()
        If varInViewUpdate Then Exit Sub
        Try
            VoorschottenBerekenen()
            varEindafrekening = varEindafrekeningController.GenereerEindafrekening(varEigenaar, Vanaf.DateTime, TotEnMet.DateTime, CDec(txtVoorschot.EditValue), _checkedFacturen, chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, False)
            ' A Nothing result leaves the grids showing the previous settlement.
            If varEindafrekening Is Nothing Then Exit Sub
            LoadEindafrekening()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, "Fout bij genereren", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps _checkedFacturen in step with the check column. Ticking adds the row's reservation ID
    ''' if it is absent; clearing removes every entry with that ID.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewFacturenVerrekenen.CellValueChanging
        If e.Column.FieldName = "CheckMarkSelection" Then
            Dim row As Reservering = GridViewFacturenVerrekenen.GetRow(e.RowHandle)
            If CBool(e.Value) Then
                If Not _checkedFacturen.Contains(row.ID) Then
                    _checkedFacturen.Add(row.ID)
                End If
            Else
                _checkedFacturen.RemoveAll(Function(r) r = row.ID)
            End If
        End If
    End Sub


    ''' <summary>
    ''' The check column is unbound, so its value is read back from _checkedFacturen on every
    ''' request; the list, not the grid, holds the selection.
    ''' </summary>
    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles GridViewFacturenVerrekenen.CustomUnboundColumnData
        Dim row As Reservering = e.Row
        If e.Column.FieldName = "CheckMarkSelection" Then
            e.Value = _checkedFacturen.Contains(row.ID)
        End If
    End Sub


    ''' <summary>
    ''' Loads the offset invoices and pushes everything into the controls with varInViewUpdate
    ''' raised, so the Vanaf and TotEnMet values written by SetValues do not start a new generation.
    ''' </summary>
    Private Sub LoadEindafrekening()
        varInViewUpdate = True
        Try
            Dim teVerrekenen As List(Of Garrofen.Data.Models.Reservering)
            If varIsExisting Then
                ' For a settlement that exists, only the invoices it already offsets are listed,
                ' so the offset cannot be changed after saving.
                teVerrekenen = EindafrekeningController.TeVerrekenenFacturen(varEindafrekening.VerrekendeFactuurIds)
            Else
                teVerrekenen = EindafrekeningController.TeVerrekenenFacturen(varEigenaar)
            End If
            SetValues(teVerrekenen)
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    ''' <summary>
    ''' Marshals itself to the UI thread when called from another thread, then binds the three grids
    ''' to the settlement.
    ''' </summary>
    Private Sub SetValues(facturen As List(Of Reservering))
        If Me.InvokeRequired Then
            Invoke(New Invoker(Sub() SetValues(facturen)))
            Exit Sub
        End If
        gridFacturen.DataSource = varEindafrekening.Reserveringen
        GridFacturenVerrekenen.DataSource = facturen
        GridControl1.DataSource = varEindafrekening.ExtraRegels
        ' Id 0 means the settlement has not been saved yet. Deleting is possible only for a saved
        ' one, and both recalculation buttons only for an unsaved one.
        btnVerwijderen.Enabled = varEindafrekening.Id <> 0
        btnOp0Zetten.Enabled = False
        btnHerberekenen.Enabled = varEindafrekening.Id = 0
        BarButtonItem1.Enabled = varEindafrekening.Id = 0

        Vanaf.EditValue = varEindafrekening.Vanaf
        TotEnMet.EditValue = varEindafrekening.TotEnMet
        ' The advance checkbox is only ever switched on here, never off, so a stored advance of 0
        ' keeps whatever state the user chose.
        If varEindafrekening.Voorschot <> 0 Then
            chkVoorschotten.Checked = True
        End If
        ' _manualChange is lowered around the assignment so that txtVoorschot_EditValueChanged
        ' does not mark the stored amount as a manual entry.
        _manualChange = false
        txtVoorschot.EditValue = varEindafrekening.Voorschot
        _manualChange = True
        ' Merges the settlement's offset ids into the current selection and skips those already
        ' present, so the list stays free of duplicates.
        _checkedFacturen.AddRange(varEindafrekening.VerrekendeFactuurIds.Where(Function(f) Not _checkedFacturen.Contains(f)))
        Refresh()
    End Sub

    ''' <summary>
    ''' After a confirmation, calls HerberekenProvisie with True for every line in the rent grid,
    ''' and then regenerates the settlement so the grid shows the new commissions. A No answer
    ''' returns before the wait form is shown.
    ''' </summary>
    Private Sub btnHerberekenen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnHerberekenen.ItemClick
        Try
            If DevExpress.XtraEditors.XtraMessageBox.Show(Me, $"Weet u zeker dat u alle provisies opnieuw wilt toekennen?{Environment.NewLine}",
                               My.Resources.UIStrings.PrijzenHerberekenenCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
            DisableNotify = True
            ' The rent grid's data source is cast to List(Of EindAfrekeningRegel), the type of
            ' varEindafrekening.Reserveringen that SetValues bound to it.
            For Each reg As EindAfrekeningRegel In CType(gridFacturen.DataSource, List(Of EindAfrekeningRegel))
                EindafrekeningController.HerberekenProvisie(reg.Id, true)
            Next
            DisableNotify = false
            GenereerEindafrekening()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, "Fout bij verwijderen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' The wait form is closed in Finally, so it also disappears when a line fails.
            SplashScreenManager.CloseForm(False)
        End Try
    End Sub

    ''' <summary>
    ''' Status values 9 and 10 get their own resource texts; every other value is cast to
    ''' ReserveringStatus and displayed through ToEnumString.
    ''' </summary>
    Private Sub GridViewfacturen_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridViewFacturen.CustomDrawCell
        If e.Column.FieldName = "Status" Then
            Select Case CInt(e.CellValue)
                Case 9
                    e.DisplayText = My.Resources.UIStrings.Order
                Case 10
                    e.DisplayText = My.Resources.UIStrings.Factuur
                Case Else
                    e.DisplayText = CType(CInt(e.CellValue), ReserveringStatus).ToEnumString()
            End Select
        End If
    End Sub


    Private Sub GridViewFacturen_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles GridViewFacturen.RowStyle
        ' Negative row handles belong to special rows such as group rows, which have no
        ' EindAfrekeningRegel behind them, so only data rows are styled.
        If (e.RowHandle >= 0) Then
            Dim row As EindAfrekeningRegel = GridViewFacturen.GetRow(e.RowHandle)
            If Row.Alert Then
                ' HighPriority makes this red, bold style override other appearances, such as
                ' those of the selected row.
                e.HighPriority = True
                e.Appearance.BackColor = Color.Red
                e.Appearance.ForeColor = Color.White
                e.Appearance.FontStyleDelta = FontStyle.Bold
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows only the invoice number, date and total as read-only columns, then adds the unbound
    ''' check column at position 0. That column can only be edited while the settlement is not an
    ''' existing one.
    ''' </summary>
    Private Sub GridViewFacturenVerrekenen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewFacturenVerrekenen.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewFacturenVerrekenen.Columns
            With col
                Select Case .FieldName
                    Case "FactuurNummer"
                        .VisibleIndex = 1
                        .OptionsColumn.AllowEdit = False
                    Case "FactuurDatum"
                        .VisibleIndex = 2
                        .OptionsColumn.AllowEdit = False
                    Case "TotaalInclusiefBtw"
                        .VisibleIndex = 3
                        .Caption = "Totaal"
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .OptionsColumn.AllowEdit = False
                    Case Else
                        col.Visible = False
                        .OptionsColumn.AllowEdit = False
                End Select
            End With
        Next
        Dim repZichtbaar As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit = TryCast(GridFacturenVerrekenen.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        repZichtbaar.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Grayed

        With GridViewFacturenVerrekenen.Columns.Add()
            .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            .Visible = True
            .VisibleIndex = 0
            .FieldName = "CheckMarkSelection"
            .Caption = My.Resources.UIStrings.Toepassen
            .OptionsColumn.ShowCaption = True
            .OptionsColumn.AllowEdit = not varIsExisting
            .OptionsColumn.AllowSize = False

            ' Buffered firing with a 1000 ms delay collects rapid toggles before the edit value
            ' change is reported.
            repZichtbaar.EditValueChangedDelay = 1000
            repZichtbaar.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
            ' The column type is Boolean, matching the value supplied by
            ' GridView1_CustomUnboundColumnData.
            .UnboundType = DevExpress.Data.UnboundColumnType.Boolean
            .Width = DrawingUtils.PixelsToScreen (70)
            .ColumnEdit = repZichtbaar

        End With
    End Sub

    ''' <summary>
    ''' Column setup for the extra lines grid: only accommodation, description, rent and commission
    ''' are shown, money columns use the currency editor, and the widths are then fitted to the
    ''' content.
    ''' </summary>
    Private Sub GridView1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridView1.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            With col
                Select Case .FieldName
                    Case "Accommodatie"
                        .VisibleIndex = 0
                        .AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                        .MinWidth = DrawingUtils.PixelsToScreen (120)
                    Case "Omschrijving"
                        .VisibleIndex = 4
                    Case "HuurInclusief"
                        .VisibleIndex = 8
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Case "Provisie"
                        .VisibleIndex = 12
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Case Else
                        col.Visible = False
                End Select
            End With
        Next
        GridView1.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Column setup for the rent lines grid. Every field not listed here is hidden, so a new
    ''' property on EindAfrekeningRegel only appears once a case for it is added.
    ''' </summary>
    Private Sub GridViewfacturen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewFacturen.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewFacturen.Columns
            With col
                Select Case .FieldName
                    Case "Accommodatie"
                        .VisibleIndex = 0
                        .AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                        .MinWidth = DrawingUtils.PixelsToScreen (120)
                    Case "Aankomst"
                        .VisibleIndex = 4
                    Case "Vertrek"
                        .VisibleIndex = 6
                    Case "AantalPersonen"
                        .VisibleIndex = 7
                    Case "Huur"
                        .VisibleIndex = 8
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Case "HuurBtw"
                        .Caption = "Btw huur"
                        .VisibleIndex = 9
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Case "Extra"
                        .VisibleIndex = 10
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Case "Totaal"
                        .VisibleIndex = 11
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Case "Provisie"
                        .VisibleIndex = 12
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Case "ProvisieBerekend"
                        .VisibleIndex = 13
                        .Caption = "Berekend"
                        .Width = DrawingUtils.PixelsToScreen (120)
                    Case Else
                        col.Visible = False
                End Select
            End With
        Next
    End Sub

    ''' <summary>
    ''' Enter on a focused offset invoice opens its reservation; a negative handle means no data row
    ''' is focused.
    ''' </summary>
    Private Sub GridFacturenVerrekenen_KeyUp(sender As Object, e As KeyEventArgs) Handles GridFacturenVerrekenen.KeyUp
        If GridViewFacturenVerrekenen.FocusedRowHandle >= 0 Then
            If e.KeyCode = Keys.Enter Then
                Dim reservering As Reservering = GridViewFacturenVerrekenen.GetRow(GridViewFacturenVerrekenen.FocusedRowHandle)
                usrReservering.OpenItem(reservering.ID, Me, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the reservation on a double click or more; single clicks only move the focus.
    ''' </summary>
    Private Sub GridFacturenVerrekenen_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridViewFacturenVerrekenen.RowClick
        If e.Clicks > 1 Then
            Dim reservering As Reservering = GridViewFacturenVerrekenen.GetRow(e.RowHandle)
            usrReservering.OpenItem(reservering.ID, Me, False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the reservation behind a settlement line with Enter, using the line's Id as the
    ''' reservation id.
    ''' </summary>
    Private Sub GridViewfacturen_KeyUp(sender As Object, e As KeyEventArgs) Handles GridViewFacturen.KeyUp
        If GridViewFacturen.FocusedRowHandle >= 0 Then
            If e.KeyCode = Keys.Enter Then
                Dim reservering As EindAfrekeningRegel = GridViewFacturen.GetRow(GridViewFacturen.FocusedRowHandle)
                usrReservering.OpenItem(reservering.Id, Me, False)
            End If
        End If
    End Sub

    Private Sub GridViewfacturen_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridViewFacturen.RowClick
        If e.Clicks > 1 Then
            Dim reservering As EindAfrekeningRegel = GridViewFacturen.GetRow(e.RowHandle)
            usrReservering.OpenItem(reservering.Id, Me, False)
        End If
    End Sub

    ''' <summary>
    ''' Acts only for links in the preview menu. An unsaved or missing settlement is regenerated
    ''' first, so the preview reflects the current filters, but nothing is saved.
    ''' </summary>
    Private Sub Afdrukvoorbeeld_ItemClick(sender As Object, e As ItemClickEventArgs)
        If Not e.Link.Data is btnAfdrukvoorbeeld Then Exit Sub
        If varEindAfrekening Is Nothing OrElse varEindafrekening.Id = 0 Then
            GenereerEindafrekening()
        End If
        Print(e)
    End Sub

    ''' <summary>
    ''' Shows a report preview of varEindafrekening with the chosen layout. It switches to the UI
    ''' thread first when needed, because the dialog must be created there.
    ''' </summary>
    Private Sub Print(e As DevExpress.XtraBars.ItemClickEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New Invoker(Sub() Print(e)))
            Exit Sub
        End If

        Using report As New EindafrekeningReport
            Dim eigenaar = KlantBeheerController.FetchByID(varEigenaar)
            Using lc As New ReserveringLayoutBeheerController
                ' The layout is fetched in the owner's language (Taal), so the same menu entry can
                ' give a different report per owner.
                Dim layout = lc.GetForPrint(CInt(e.Item.Tag), KlantLijstController.GetById(varEigenaar).Taal)
                ' When the layout has no report data, the report keeps the layout it was built
                ' with.
                If layout IsNot Nothing AndAlso layout.Rapport IsNot Nothing Then
                    Using memStream As New MemoryStream(layout.Rapport)
                        report.LoadLayout(memStream)
                    End Using
                End If

                report.BindingSource1.DataSource = varEindafrekening
                ' A loaded layout that binds to a BindingSource gets it replaced by an
                ' ObjectDataSource over the same object, so the report reads the settlement
                ' through the object data source.
                If TypeOf report.DataSource Is BindingSource Then
                    Dim objectDS As New DevExpress.DataAccess.ObjectBinding.ObjectDataSource
                    objectDS.DataSource = CType(report.DataSource, BindingSource).DataSource
                    DataSourceManager.ReplaceDataSource(report, report.DataSource, objectDS, False)
                End If
                Using printTool As New ReportPrintTool(report, False)
                    printTool.PreviewRibbonForm.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
                    ' An empty 32 by 32 bitmap is used as the ribbon icon, so the preview shows no
                    ' application icon.
                    printTool.PreviewRibbonForm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
                    'don't let the ribbon with print control iteract with a main form glass
                    printTool.PreviewRibbonForm.AllowFormGlass =  DevExpress.Utils.DefaultBoolean.False
                    printTool.ShowRibbonPreviewDialog()
                End Using
            End Using
        End Using
    End Sub

    Private Sub btnAnnuleren_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAnnuleren.ItemClick
        Close()
    End Sub

    ''' <summary>
    ''' Switches the email, print, preview and cancel buttons plus the email and print menu items
    ''' together, and sets _rekeningmaken to the opposite value. Each layout item is one
    ''' BarButtonItem shared by all three menus, so disabling it through the email links also
    ''' disables it in the preview menu.
    ''' </summary>
    Private Sub EnableDisableButtons(enabled As Boolean)
        _rekeningmaken = not enabled
        btnEmailen.Enabled = enabled
        btnAfdrukken.Enabled = enabled
        btnAfdrukvoorbeeld.Enabled = enabled
        btnAnnuleren.Enabled = enabled
        For Each item As BarItemLink In PopupMenuMailen.ItemLinks
            item.Item.Enabled = enabled
        Next
        For Each item As BarItemLink In PopupMenuAfdrukken.ItemLinks
            item.Item.Enabled = enabled
        Next
    End Sub
    ''' <summary>
    ''' Acts only for links in the email menu. An unsaved settlement is first saved with the
    ''' distinct ticked invoice ids, then the report is built with the chosen layout and sent
    ''' through one of two mail paths.
    ''' </summary>
    Private Sub btnEmailen_ItemClick(sender As Object, e As ItemClickEventArgs)
        If not e.Link.Data is btnEmailen Then Exit sub
        If _rekeningmaken Then
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Al bezig om een eindafrekening te maken", "Eindafrekening wordt al gemaakt", MessageBoxButtons.OK,
                                                       MessageBoxIcon.Exclamation)
        End If
        EnableDisableButtons(false)
        Using report As New EindafrekeningReport
            If varEindafrekening.Id = 0 Then
                varEindafrekening = varEindafrekeningController.EindafrekeningMakenEnOpslaan(varEigenaar, Vanaf.DateTime, TotEnMet.DateTime, CDec(txtVoorschot.EditValue), _checkedFacturen.Distinct.ToList (), chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, False)
            End If
            Dim eigenaar = KlantBeheerController.FetchByID(varEigenaar)
            Using lc As New ReserveringLayoutBeheerController
                Dim layout = lc.GetForPrint(CInt(e.Item.Tag), KlantLijstController.GetById(varEigenaar).Taal)
                If layout IsNot Nothing AndAlso layout.Rapport IsNot Nothing Then
                    Using memStream As New MemoryStream(layout.Rapport)
                        report.LoadLayout(memStream)
                    End Using
                End If
                report.BindingSource1.DataSource = varEindafrekening
                If TypeOf report.DataSource Is BindingSource Then
                    Dim objectDS As New DevExpress.DataAccess.ObjectBinding.ObjectDataSource
                    objectDS.DataSource = CType(report.DataSource, BindingSource).DataSource
                    DataSourceManager.ReplaceDataSource(report, report.DataSource, objectDS, False)
                End If
                ' Takes the template path only when the layout has a mail template and a
                ' transactional mail key is set in the online settings. Otherwise the RTF mail
                ' merge path below is used.
                If Not String.IsNullOrWhiteSpace (layout.MailTemplate) AndAlso not String.IsNullOrWhiteSpace(OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().MailChimpTransactionalKey) Then
                        Using ms As New MemoryStream
                        ' When the layout says NoAttachment, the stream is left empty and is still
                        ' handed to the mail form.
                        If Not layout.ReserveringLayout.NoAttachment Then
                            report.ExportToPdf(ms)
                            ms.Position = 0
                        End If
                        Using brc As New ReserveringBeheerController
                            ' The reservation controller reads the settlement by its Id to supply
                            ' the reservation and placeholder data that frmMailMessage needs for
                            ' the template.
                            brc.Read(varEindafrekening.Id)
                            Using mm As New frmMailMessage(brc.Reservering, brc.GetReportPlaceholder.Reservering, ms, layout.MailTemplate, _mandrillController, layout.EmailOnderwerp, layout.ID, "Eindafrekening.pdf")
                                mm.StartPosition = FormStartPosition.CenterParent
                                mm.ShowDialog(Me)
                                Exit Sub
                            End Using
                        End Using
                    End Using
                End If
                ' Mail merge path: the layout's RTF email text is merged with a
                ' ReserveringMailMerge for this settlement and owner, and the exported PDF is
                ' always attached.
                Using bri As New BriefReserveringDesigner(Garrofen.ReserveringsProgramma.Controllers.BriefType.Reservering, layout.EmailTekst)
                    bri.ReserveringMailMergeBindingSource.DataSource = New ReserveringMailMerge(varEindAfrekening, "", varEigenaar)
                    Using rc As New DevExpress.XtraRichEdit.RichEditDocumentServer
                        rc.RtfText = layout.EmailTekst
                        rc.Options.MailMerge.DataSource = bri.ReserveringMailMergeBindingSource
                        rc.Options.MailMerge.ViewMergedData = True
                        ' Comma as the decimal separator and dot as the group separator in merged
                        ' masks, so amounts come out as in 1.234,56.
                        rc.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                        rc.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."
                        bri.RichEditControl1.RtfText = rc.RtfText

                        Using ms As New MemoryStream
                            report.ExportToPdf(ms)
                            ms.Position = 0
                            Using ee As New frmMailMessage(eigenaar, rc, layout.EmailOnderwerp, ms, "Eindafrekening.pdf")
                                ee.StartPosition = FormStartPosition.CenterParent
                                ee.ShowDialog(Me)
                            End Using
                        End Using
                    End Using
                End Using
            End Using
            ' After sending, the period can no longer be changed and the form switches to the
            ' existing settlement, so the reload lists only the offset invoices that were stored.
            Vanaf.Enabled = False
            TotEnMet.Enabled = False
            varIsExisting = True
        End Using
        LoadEindafrekening()
        EnableDisableButtons(True)

    End Sub
    ''' <summary>
    ''' Acts only for links in the print menu. An unsaved settlement is saved first with the
    ''' distinct ticked invoice ids, then shown in the print preview dialog, from which the user
    ''' prints.
    ''' </summary>
    Private Sub btnAfdrukken_ItemClick(sender As Object, e As ItemClickEventArgs)
        If Not e.Link.Data Is btnAfdrukken Then Exit sub
        If _rekeningmaken Then
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Al bezig om een eindafrekening te maken", "Eindafrekening wordt al gemaakt", MessageBoxButtons.OK,
                                                       MessageBoxIcon.Exclamation)
        End If
        EnableDisableButtons(false)
        Using report As New EindafrekeningReport
            If varEindafrekening.Id = 0 Then
                varEindafrekening = varEindafrekeningController.EindafrekeningMakenEnOpslaan(varEigenaar, Vanaf.DateTime, TotEnMet.DateTime, CDec(txtVoorschot.EditValue), _checkedFacturen.Distinct.ToList (), chkOpVertrekdatum.Checked, chkInclAnnuleringen.Checked, txtFactuurdatum.DateTime, False)
            End If
            Dim eigenaar = KlantBeheerController.FetchByID(varEigenaar)
            Using lc As New ReserveringLayoutBeheerController
                Dim layout = lc.GetForPrint(CInt(e.Item.Tag), KlantLijstController.GetById(varEigenaar).Taal)
                If layout IsNot Nothing AndAlso layout.Rapport IsNot Nothing Then
                    Using memStream As New MemoryStream(layout.Rapport)
                        report.LoadLayout(memStream)
                    End Using
                End If

                report.BindingSource1.DataSource = varEindafrekening
                If TypeOf report.DataSource Is BindingSource Then
                    Dim objectDS As New DevExpress.DataAccess.ObjectBinding.ObjectDataSource
                    objectDS.DataSource = CType(report.DataSource, BindingSource).DataSource
                    DataSourceManager.ReplaceDataSource(report, report.DataSource, objectDS, False)
                End If

                Using printTool As New ReportPrintTool(report, False)
                    printTool.PreviewRibbonForm.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
                    printTool.PreviewRibbonForm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
                    'don't let the ribbon with print control iteract with a main form glass
                    printTool.PreviewRibbonForm.AllowFormGlass = DevExpress.Utils.DefaultBoolean.False
                    printTool.ShowRibbonPreviewDialog()
                End Using
            End Using
        End Using
        ' From here on the form treats the settlement as stored: the period is locked, and
        ' LoadEindafrekening lists only the offset invoices saved with it.
        Vanaf.Enabled = False
        TotEnMet.Enabled = False
        varIsExisting = True
        LoadEindafrekening()
        EnableDisableButtons(True)
    End Sub

    ''' <summary>
    ''' Deletes when the answer is anything other than No. When the Cash module is licensed, the
    ''' user is told to remove the journal entry there by hand, because this delete does not do it.
    ''' </summary>
    Private Sub btnVerwijderen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnVerwijderen.ItemClick
        If DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Weet u zeker dat u deze eindafrekening wilt verwijderen?", "Eindafrekening verwijderen?", MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.No Then
            Try
                EindafrekeningController.DeleteEindAfrekening(varEindafrekening.Id)
                If LicentiecodeController.IsModuleActive(GarrofenModule.Cash) Then
                    DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Verwijder de journaalpost van deze eindafrekening handmatig uit Cash", "Journaalpost verwijderen", MessageBoxButtons.OK,
                                                               MessageBoxIcon.Information)
                End If

                Close()
            Catch ex As Exception
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, "Fout bij verwijderen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the settlement without asking and closes the form; the button is hidden in the
    ''' constructor.
    ''' </summary>
    Private Sub btnOp0Zetten_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOp0Zetten.ItemClick
        Try
            EindafrekeningController.DeleteEindAfrekening(varEindafrekening.Id)
            Close()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, "Fout bij verwijderen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnSluiten_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSluiten.ItemClick
        Close()
    End Sub

    ''' <summary>
    ''' Observer flag that the recalculation handlers raise while they call HerberekenProvisie for
    ''' each line and lower again afterwards.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).DisableNotify

    Public Sub UpdateView(observable As List(Of ReserveringLijstItem), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).UpdateView
    End Sub

    ''' <summary>
    ''' Recalculates the commission amounts of every rent line with HerberekenProvisie(Id, False).
    ''' Unlike btnHerberekenen, it does not call GenereerEindafrekening afterwards.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Try
            If DevExpress.XtraEditors.XtraMessageBox.Show(Me, $"Weet u zeker dat u alle provisie bedragen opnieuw wilt berekenen?{Environment.NewLine}",
                               My.Resources.UIStrings.PrijzenHerberekenenCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
            DisableNotify = True
            For Each reg As EindAfrekeningRegel In CType(gridFacturen.DataSource, List(Of EindAfrekeningRegel))
                EindafrekeningController.HerberekenProvisie(reg.Id, False)
            Next
            DisableNotify = False
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, "Fout bij verwijderen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            SplashScreenManager.CloseForm(False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills txtVoorschot. With the checkbox cleared it writes 0 and clears _manualVoorschot, so
    ''' that ticking the box again will recalculate. With the box ticked, the amount is only
    ''' recalculated while the user has not typed one in.
    ''' </summary>
    Private Sub VoorschottenBerekenen()
        If Me.InvokeRequired Then
            Me.Invoke(New Invoker(Sub() VoorschottenBerekenen()))
            Exit Sub
        End If
        If Not chkVoorschotten.Checked Then
            _manualChange = False
            txtVoorschot.EditValue = 0
            _manualChange = True
            _manualVoorschot = false
            Exit Sub
        End If
        If Not _manualVoorschot Then
            _manualChange = False
            ' The amount comes from the owner's prepayments for the settlement end date, the
            ' optional advance end date and the departure-date option.
            txtVoorschot.EditValue = EindafrekeningController.GetBedragVooruitBetalingen(varEigenaar, TotEnMet.DateTime, CType(dtVoorschotTotEnMet.EditValue, Date?), chkOpVertrekdatum.Checked)
            _manualChange = True
        End If
    End Sub

    ''' <summary>
    ''' Unregisters from the reservation list observable that the constructor subscribed to.
    ''' </summary>
    Private Sub frmEindafrekening_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CType(ReserveringLijstController.InstanceGet(), Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)).RemoveObserver(Me)

    End Sub

    ''' <summary>
    ''' True when the advance amount should be kept as it is and not recalculated by
    ''' VoorschottenBerekenen.
    ''' </summary>
    Private _manualVoorschot As Boolean
    ''' <summary>
    ''' False while code writes txtVoorschot, so the change handler can tell code edits from user
    ''' edits; it stays False until code first sets it to True.
    ''' </summary>
    Private _manualChange As Boolean
    ''' <summary>
    ''' A user edit made while advances are enabled marks the amount as manual, so later
    ''' regenerations keep it and do not overwrite it.
    ''' </summary>
    Private Sub txtVoorschot_EditValueChanged(sender As Object, e As EventArgs) Handles txtVoorschot.EditValueChanged
        If _manualChange Then
            try
                If chkVoorschotten.Checked Then
                    _manualVoorschot = True
            End If
            Finally
                _manualChange = True
            End Try

        End If
    End Sub

    ''' <summary>
    ''' The advance end date can only be edited while advances are on. Toggling only recalculates
    ''' the advance amount and does not regenerate the settlement.
    ''' </summary>
    Private Sub chkVoorschotten_CheckedChanged(sender As Object, e As EventArgs) Handles chkVoorschotten.CheckedChanged
        If chkVoorschotten.Checked Then
            dtVoorschotTotEnMet.Enabled = true
        Else
            dtVoorschotTotEnMet.Enabled = false
        End If
        VoorschottenBerekenen()
    End Sub

    ''' <summary>
    ''' Each filter change below builds a new unsaved settlement; varInViewUpdate stops this while
    ''' code is setting the values.
    ''' </summary>
    Private Sub TotEnMet_EditValueChanged(sender As Object, e As EventArgs) Handles TotEnMet.EditValueChanged
        GenereerEindafrekening()
    End Sub

    Private Sub Vanaf_EditValueChanged(sender As Object, e As EventArgs) Handles Vanaf.EditValueChanged
        GenereerEindafrekening()
    End Sub

    Private Sub chkOpVertrekdatum_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpVertrekdatum.CheckedChanged
        GenereerEindafrekening()
    End Sub

    Private Sub chkInclAnnuleringen_CheckedChanged(sender As Object, e As EventArgs) Handles chkInclAnnuleringen.CheckedChanged
        GenereerEindafrekening()
    End Sub

    Private Sub dtVoorschotTotEnMet_EditValueChanged(sender As Object, e As EventArgs) Handles dtVoorschotTotEnMet.EditValueChanged
        GenereerEindafrekening()
    End Sub

    ''' <summary>
    ''' An existing settlement is loaded once the form is shown. varIsExisting is set before
    ''' loading, so only the stored offset invoices are fetched, and the period and advance fields
    ''' stay locked.
    ''' </summary>
    Private Sub frmEindafrekening_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If varEindafrekeningId.HasValue Then
            Vanaf.Enabled = False
            TotEnMet.Enabled = False
            chkVoorschotten.Enabled = False
            txtVoorschot.Enabled = False
            chkOpVertrekdatum.Visible = False
            varIsExisting = True
            LoadEindafrekening(varEindafrekeningId.Value)
        End If
    End Sub

    ''' <summary>
    ''' Opens the payment dialog with the total, the amount paid and the amount outstanding, each 0
    ''' when null. On OK the payment is stored against this settlement's Id.
    ''' </summary>
    Private Sub btnBetalen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnBetalen.ItemClick
        Using brf As New frmBetalingEindafrekening(varEindafrekening.TotaalInclusiefBtw.GetValueOrDefault, varEindafrekening.Betaald.GetValueOrDefault, varEindafrekening.Openstaand.GetValueOrDefault, varEindafrekening.Id)
            brf.StartPosition = FormStartPosition.CenterParent
            If brf.ShowDialog(Me) = DialogResult.OK Then
                varEindafrekeningController.AddBetaling(varEindafrekening.Id, brf.Betaalwijze, brf.Bedrag, brf.txtReferentie.Text, brf.txtBetaaldatum.DateTime)
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Betaling toegevoegd", "Betaling toegevoegd", MessageBoxButtons.OK,
                                                           MessageBoxIcon.Information)
            End If
        End Using
    End Sub
End Class
