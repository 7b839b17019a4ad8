' Builds and refreshes an editor control for one arrangement record. The private constructor lays
' out the controls, creates a tab per language, binds the accommodation and cost grids, sets
' localized captions and fills the rateplan list. The public constructor then registers the
' control with a controller, which pushes arrangements into UpdateView. UpdateView copies fields
' into the editors, shows the discount-only fields only for the discount price type, and reapplies
' read-only mode. Option Compare Text makes every string comparison here case-insensitive,
' including the column field-name Select Case and the "1" check on ShowOnArrangementPage.
Option Compare Text

Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Business
Imports Garrofen.Utils
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Controls
Imports Garrofen.Dto.Resources
Imports DevExpress.Utils.Svg
Partial Public Class usrArrangementEditor
    Inherits XtraUserControl
    Implements IObserver(Of Arrangement, ViewUpdateArgs)

    ''' <summary>
    ''' Backing field for IsReadOnly; controls start editable.
    ''' </summary>
    Dim varIsReadOnly As Boolean = False

    ''' <summary>
    ''' Renders the delete and edit SVG icons once per control instance, at 16 pixels scaled through
    ''' PixelsToScreen for the screen's DPI.
    ''' </summary>
    Private _deleteImage As Image = My.Resources.svgImages.delete.Render(New Size(Garrofen.Utils.DrawingUtils.PixelsToScreen(16), Garrofen.Utils.DrawingUtils.PixelsToScreen(16)), Nothing, DevExpress.Utils.DefaultBoolean.Default, DevExpress.Utils.DefaultBoolean.Default)
    Private _editImage As Image = My.Resources.svgImages.edit.Render(New Size(Garrofen.Utils.DrawingUtils.PixelsToScreen(16), Garrofen.Utils.DrawingUtils.PixelsToScreen(16)), Nothing, DevExpress.Utils.DefaultBoolean.Default, DevExpress.Utils.DefaultBoolean.Default)

    ''' <summary>
    ''' Only reachable through New(controller), so the control is always set up before a controller
    ''' is attached.
    ''' </summary>
    Private Sub New()

        Try
            ' Both flags stay raised while the controls are filled. The Finally block clears them
            ' even if setup throws.
            varInInit = True
            varInViewUpdate = True

            InitializeComponent()

            SchedulerControl2.OptionsBehavior.UseAsyncMode = False

            ' The language tabs must exist before the description panels are docked into the
            ' selected tab pages.
            GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll)

            OmschrijvingenPanel.Dock = DockStyle.Fill
            OmschrijvingenPanel.BackColor = Color.Transparent

            PanelOnlineOmschrijving.Dock = DockStyle.Fill
            PanelOnlineOmschrijving.BackColor = Color.Transparent

            ' The accommodation and cost grids are bound to full lists, independent of which
            ' arrangement is later shown.
            GridControlAccommodaties.DataSource = AccommodatieLijstController.InstanceGet.FetchWithGroep
            GridControlAccommodaties.RefreshDataSource()

            GridControlExtraKosten.DataSource = KostenLijstController.InstanceGet.FetchAll
            GridControlExtraKosten.RefreshDataSource()

            LabelNaam.Text = My.Resources.UIStrings.Naam1
            tabTalen.Text = My.Resources.UIStrings.Omschrijving
            tabMemo.Text = My.Resources.UIStrings.Memo
            tabAccommodaties.Text = My.Resources.UIStrings.Accommodaties
            tabKosten.Text = My.Resources.UIStrings.Kosten
            tabOnline.Text = My.Resources.UIStrings.OnlineBeschrijving
            tabAfbeeldingen.Text = My.Resources.UIStrings.Afbeeldingen

            LabelControl7.Text = My.Resources.UIStrings.GeselecteerdeRijen
            LabelControl1.Text = My.Resources.UIStrings.GeselecteerdeRijen

            btnAanvinken.Text = My.Resources.UIStrings.Aanvinken
            btnUitvinken.Text = My.Resources.UIStrings.Uitvinken
            btnKostenAanvinken.Text = My.Resources.UIStrings.Aanvinken
            btnKostenUitvinken.Text = My.Resources.UIStrings.Uitvinken

            'Aankomstdatums
            LabelControl2.Text = ResourceStrings.DiscountOnRent
            LabelControl5.Text = ResourceStrings.StartsOn
            LabelControl6.Text = ResourceStrings.EndsOn
            LabelControl4.Text = ResourceStrings.ArrivalFrom
            LabelControl3.Text = ResourceStrings.ArrivalFromTo
            lblMinAantalNachten.Text = ResourceStrings.MinAmountOfNights
            lblMaxAantalNachten.Text = ResourceStrings.MaxAmountOfNights
            grpActief.Text = ResourceStrings.ArrivalOn
            ' This second assignment to tabTalen.Text overrides the UIStrings caption set above,
            ' so the tab shows ResourceStrings.Description.
            tabTalen.Text = ResourceStrings.Description
            btnAfbeeldingToevoegen.Caption = ResourceStrings.Add
            btnAfbeeldingWijzigen.Caption = ResourceStrings.Edit
            btnAfbeeldingVerwijderen.Caption = ResourceStrings.Delete
            GroupAccommodatie.Text = ResourceStrings.Arrangement
            colNaam.Caption = ResourceStrings.Name
            colBeschrijving.Caption = ResourceStrings.Description
            LabelOmschrijving.Text = ResourceStrings.Description

            btnAfbeeldingToevoegen.ImageOptions.Image = My.Resources.Resources.add2
            btnAfbeeldingWijzigen.ImageOptions.Image = My.Resources.Resources.edit
            btnAfbeeldingVerwijderen.ImageOptions.Image = My.Resources.Resources.delete2

            FillRateplans()
        Finally
            varInViewUpdate = False
            varInInit = False
        End Try

    End Sub

    ''' <summary>
    ''' Item 0 is always the plain string "Geen", followed by Rateplan objects. UpdateView selects
    ''' index 0 as the default and skips this string through its TypeOf Rateplan check.
    ''' </summary>
    Private Sub FillRateplans()
        cmbVerplichtRateplan.Properties.Items.Clear()
        cmbVerplichtRateplan.Properties.Items.Add("Geen")
        For Each varRateplan In RateplanLijstController.InstanceGet.FetchAll()
            cmbVerplichtRateplan.Properties.Items.Add(varRateplan)
        Next
    End Sub


    ''' <summary>
    ''' Me.New runs the full control setup first. Registering as observer only afterwards means
    ''' UpdateView never reaches uninitialised controls.
    ''' </summary>
    Public Sub New(controller As ArrangementBeheerController)
        Me.New()
        varController = controller
        varController.AddObserver(Me)
    End Sub

    Public Property IsReadOnly() As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(ByVal value As Boolean)
            ' Setting True locks the whole control tree. Setting False only stores the flag and
            ' leaves already locked controls as they are.
            varIsReadOnly = value
            If value = True Then
                SetReadOnly(Me)
                txtMemo.ReadOnly = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Editors become read-only but stay enabled, so text can still be selected. The Gantt viewer
    ''' gets its own flag, and grids are disabled as a whole. Other containers are walked
    ''' recursively and then disabled themselves. For example, a panel holding a text edit and a
    ''' button leaves the edit read-only and disables both the button and the panel.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf (control) Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf (control) Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf (control) Is GridControl Then
            control.Enabled = False
        Else
            If control.Controls.Count > 0 Then
                For Each child As Control In control.Controls
                    SetReadOnly(child)
                Next
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
    End Sub

    Private Sub DxErrorProvider1_GetErrorIcon(e As DXErrorProvider.GetErrorIconEventArgs)
        ' Errors of type User1 show a check-mark icon instead of the default one.
        If e.ErrorType = DXErrorProvider.ErrorType.User1 Then
            e.ErrorIcon = My.Resources.Resources.check2
        End If
    End Sub


    ''' <summary>
    ''' Each language gets one page in the description tabs and one in the online tabs, with the
    ''' language ID in the page Tag. The shared panels are moved into whichever page is selected
    ''' after the rebuild. With an empty list there is no selected page to host them.
    ''' </summary>
    Private Sub GenerateLandenTabs(landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()
        tabLandOnline.TabPages.Clear()
        For Each varTaal In landen
            tabOmschrijvingen.TabPages.Add(varTaal.Omschrijving).Tag = varTaal.ID
            tabLandOnline.TabPages.Add(varTaal.Omschrijving).Tag = varTaal.ID
        Next
        OmschrijvingenPanel.Dock = DockStyle.Fill
        tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingenPanel)
        ' Stretches the description box to the panel's right edge with a 5-pixel margin. For
        ' example, panel width 600 with the box at Left 100 gives 600 - 100 - 5 = 495.
        txtOmschrijving.Width = OmschrijvingenPanel.Width - txtOmschrijving.Left - 5
        tabLandOnline.SelectedTabPage.Controls.Add(PanelOnlineOmschrijving)
    End Sub


    Public Sub UpdateView(observable As Arrangement, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Arrangement, ViewUpdateArgs).UpdateView

        ' Marks the controls as being filled from the model until the Finally block clears the
        ' flag.
        varInViewUpdate = True
        Try
            ' With no arrangement only the memo and description are emptied; every other editor
            ' keeps its previous value.
            If observable Is Nothing Then
                txtMemo.RtfText = ""
                txtOmschrijving.Text = ""

                Return
            End If

            ' Reapplied on every update, before the early return below, so newly shown controls
            ' are locked as well.
            If IsReadOnly Then
                SetReadOnly(Me)
            End If

            ' Stops here unless several properties changed or a create/update/delete action
            ' occurred, so single-property changes leave the editors untouched.
            If viewUpdateArgs.MeerderePropertiesGewijzigd = False AndAlso viewUpdateArgs.IsCrudActie = False Then Return
            txtNaam.Text = observable.Naam
            txtKortingHuur.EditValue = observable.KortingHuur
            txtActieStart.EditValue = observable.BoekVanaf
            txtActieEinde.EditValue = observable.BoekTotEnMet

            ' Prevents choosing an end date earlier than the booking start; the arrival range
            ' below gets the same rule.
            txtActieEinde.Properties.MinValue = observable.BoekVanaf

            txtAankomstVanaf.EditValue = observable.AankomstVanaf
            txtAankomstTotEnMet.EditValue = observable.AankomstTotEnMet

            txtAankomstTotEnMet.Properties.MinValue = observable.AankomstVanaf

            txtMinAantalNachten.EditValue = observable.MinAantalNachten
            txtMaxAantalNachten.EditValue = observable.MaxAantalNachten

            ' Relies on the combo's items being in the same order as the PriceType values.
            cmbPrijstype.SelectedIndex = observable.PriceType
            ' Discount pricing is the only type that shows the rent discount, the booking and
            ' arrival periods, the night limits and the arrival-day group.
            Dim isType1 = observable.PriceType = PriceType.Discount
            txtKortingHuur.Visible = isType1
            LabelControl2.Visible = isType1
            LabelControl5.Visible = isType1 'Actief van
            LabelControl6.Visible = isType1
            LabelControl4.Visible = isType1  'Arrival from
            LabelControl3.Visible = isType1 'op aankomstdagen van
            lblMinAantalNachten.Visible = isType1 'Minimum amount of nights
            lblMaxAantalNachten.Visible = isType1 'maximale aantal nachten van
            grpActief.Visible = isType1
            txtAankomstTotEnMet.Visible = isType1
            txtAankomstVanaf.Visible = isType1
            txtActieStart.Visible = isType1
            txtActieEinde.Visible = isType1
            txtMinAantalNachten.Visible = isType1
            txtMaxAantalNachten.Visible = isType1

            chkAccommodationIncluded.Checked = observable.IsAccommodationIncluded
            chkNeedConfirm.Checked = observable.NeedsConfirmationFromGuest
            chkShowInBookPage.Checked = observable.ShowOnBookingPage

            'showOnArrangementPage
            chkShowOnArrangementPage.Checked = observable.ShowOnArrangementPage = "1"

            ' The price tab is shown only for the two fixed price types. A fixed total price also
            ' locks the accommodation-included checkbox below.
            tabPrijzen.PageVisible = observable.PriceType = PriceType.FixedPrice OrElse observable.PriceType = PriceType.FixedTotalPrice
            cmbVerplichtRateplan.Visible = observable.IsAccommodationIncluded
            lblVerplichtRateplan.Visible = observable.IsAccommodationIncluded

            chkAccommodationIncluded.Enabled = observable.PriceType <> PriceType.FixedTotalPrice

            ' Actiefdagen is a bit mask and each list item's Value is a bit. An item is checked
            ' when all its bits are set. For example, Actiefdagen 5 with Value 4 gives 5 And 4 =
            ' 4, so it is checked, while Value 2 gives 0, so it stays unchecked.
            For Each jaar As CheckedListBoxItem In chkAankomstdagen.Items
                jaar.CheckState = CheckState.Unchecked
                If (observable.Actiefdagen And CInt(jaar.Value)) = CInt(jaar.Value) Then
                    jaar.CheckState = CheckState.Checked
                End If
            Next


            GridViewAccommodaties.RefreshData()

            AccommodatieAfbeeldingBindingSource.DataSource = observable.ArrangementAfbeelding
            GridControl1.RefreshDataSource()

            ' Defaults to "Geen". An unset VerplichtRateplan becomes 0 through GetValueOrDefault,
            ' so only a rateplan with ID 0 could match it. If several IDs match, the last one
            ' wins.
            cmbVerplichtRateplan.SelectedIndex = 0

            Dim rateplanFound As Object = Nothing
            For Each cmbItem In cmbVerplichtRateplan.Properties.Items
                If TypeOf (cmbItem) Is Rateplan Then
                    If DirectCast(cmbItem, Rateplan).ID = observable.VerplichtRateplan.GetValueOrDefault() Then
                        rateplanFound = cmbItem
                    End If
                End If
            Next
            If rateplanFound IsNot Nothing Then
                cmbVerplichtRateplan.SelectedItem = rateplanFound
            End If
            SetOmschrijvingActiveTab(observable)

            ' Create/update/delete actions also reload the prices (skipped when read-only) and the
            ' rateplan list, then move the scheduler to today.
            If viewUpdateArgs.IsCrudActie Then
                If IsReadOnly = False Then
                    FillPrijzen()
                End If
                FillRateplans()
                SchedulerControl2.GoToToday()
            End If
        Finally
            varInViewUpdate = False
        End Try

    End Sub

    ''' <summary>
    ''' Arrival-day text is built from the controller's price list at the same list-source index as
    ''' the grid row. Any exception is caught, and the cell keeps its default text.
    ''' </summary>
    Private Sub GridViewPrijzen_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewPrijzen.CustomColumnDisplayText
        Try
            If e.Column.FieldName = "Aankomstdagen" Then
                Dim varPrijs = varController.Prijzen(e.ListSourceRowIndex)
                e.DisplayText = varPrijs.GetAankomstdagenString()
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Runs on every rebind. Known fields get localized captions and every other column is hidden;
    ''' best-fit then sizes the visible columns.
    ''' </summary>
    Private Sub GridViewPrijzen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewPrijzen.DataSourceChanged
        For Each column As GridColumn In GridViewPrijzen.Columns
            Select Case column.FieldName
                Case "Naam"
                    column.Caption = ResourceStrings.Name
                Case "Vanaf"
                    column.Caption = ResourceStrings.From
                Case "Tot"
                    column.Caption = ResourceStrings.To
                Case "MinimumAantalNachten"
                    column.Caption = ResourceStrings.Minimum
                Case "Aankomstdagen"
                    column.Caption = ResourceStrings.ArrivalDays
                Case "Prijs1"
                    column.Caption = My.Resources.UIStrings.Prijs
                Case "AantalNachten"
                    column.Caption = My.Resources.UIStrings.Aantal1
                Case Else
                    column.Visible = False
            End Select
        Next
        GridViewPrijzen.BestFitColumns()
    End Sub

    Private Sub GridViewPrijzen_RowClick(sender As Object, e As RowClickEventArgs) Handles GridViewPrijzen.RowClick
        ' Only a double click opens the price dialog; a single click does nothing here.
        If DirectCast(e, System.Windows.Forms.MouseEventArgs).Clicks = 2 Then
            Dim varPrijs As Prijs = GridViewPrijzen.GetRow(e.RowHandle)
            Using varForm As New frmPrijs
                varForm.Read(varPrijs.ID)
                varForm.StartPosition = FormStartPosition.CenterParent
                varForm.ShowDialog(Me)
                ' After the dialog closes, whatever its result, prices are re-read through the
                ' controller and the grid is refilled, so edits made in the dialog appear.
                varController.PrijzenLezen()
                FillPrijzen()

            End Using
        End If
    End Sub
End Class
