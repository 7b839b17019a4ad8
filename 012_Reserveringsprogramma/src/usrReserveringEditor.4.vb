' Part of a reservation editor control that watches reservation, customer, VAT-rate and
' reservation-list updates and fills its lookup editors and grid column editors with data from the
' business controllers. The constructor first registers the control with the controllers, then
' fills the customer, tour-operator, VAT and history data. Each Fill method binds a data source
' and display settings to one editor, and restores the previous selection where the new data
' source would otherwise clear it. Combo editors on the reservation-line grid write their value to
' the row at once and clear the focused cell on Delete. Read-only mode walks the whole control
' tree and locks it.
Imports System.ComponentModel
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Utils
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports System.Windows.Forms
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Shared
Imports Unity
Imports Unity.Resolution


Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Implements IObserver(Of Reservering, ViewUpdateArgs)
    Implements IObserver(Of List(Of Klant), ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    Public Sub New(ByVal ReserveringController As ReserveringBeheerController)
        ' MyClass.New runs this class's own parameterless constructor first, so its setup finishes
        ' before the controller is attached and the fill steps run.
        MyClass.New()
        Try
            ' The flag stays True for the whole setup and is reset in Finally, so it is cleared
            ' even when a fill step throws.
            varInViewupdate = True

            Controller = ReserveringController
            ' The control implements four IObserver interfaces, so this one call and the two calls
            ' below subscribe it to reservation, VAT-rate and reservation-list updates.
            Controller.AddObserver(Me)
            _costController = Garrofen.Shared.Container.RootContainer.Resolve(Of ICostsController)()
            varInstellingen = InstellingenBeheerController.InstanceGet.GetObservableObject
            BtwPercentageBeheerController.InstanceGet.AddObserver(Me)
            ReserveringLijstController.InstanceGet.AddObserver(Me)


            FillKlanten()
            ' The tour-operator lookup is filled only when that licence module is active;
            ' otherwise the editor keeps whatever data source it had.
            If LicentiecodeController.IsModuleActive(GarrofenModule.Touroperator) Then
                FillTouroperators()
            End If

            ' FillBtwPercentages returns early while Controller.Reservering is Nothing, so at this
            ' point the VAT column editor may be left unset.
            FillBtwPercentages(GridViewReserveringRegels)

            HistorieReserveringenBijwerken()
        Finally
            varInViewupdate = False
        End Try
    End Sub


    ''' <summary>
    ''' Appends every entry of each history list to the item list of the matching free-text editor
    ''' or combo. Items are added without clearing first, so calling this twice with the same lists
    ''' shows each entry twice.
    ''' </summary>
    Private Sub FillHistorieView(ByVal gevondenHistorie As List(Of String), ByVal labelHistorie As List(Of String), ByVal vrijVeld1Historie As List(Of String), ByVal vrijVeld2Historie As List(Of String), ByVal vrijVeld3Historie As List(Of String), ByVal vrijVeld4Historie As List(Of String), ByVal vrijVeld5Historie As List(Of String), ByVal bronHistorie As List(Of String))
        If InvokeRequired Then
            ' Invoke blocks until the UI thread has re-entered this method with the same
            ' arguments, so the editors are only changed on the thread that owns them.
            Invoke(Sub() FillHistorieView(gevondenHistorie, labelHistorie, vrijVeld1Historie, vrijVeld2Historie, vrijVeld3Historie, vrijVeld4Historie, vrijVeld5Historie, bronHistorie))
            Return
        End If

        For Each gevondeninfo As String In gevondenHistorie
            txtGevondenVia.Properties.Items.Add(gevondeninfo)
        Next

        For Each labelInfo As String In labelHistorie
            txtEigenKenmerk.Properties.Items.Add(labelInfo)
        Next
        For Each vrijveld1 As String In vrijVeld1Historie
            txtVrijveld1.Properties.Items.Add(vrijveld1)
        Next
        For Each vrijveld2 As String In VrijVeld2Historie
            txtVrijveld2.Properties.Items.Add(vrijveld2)
        Next
        For Each vrijveld3 As String In VrijVeld3Historie
            txtVrijveld3.Properties.Items.Add(vrijveld3)
        Next
        For Each vrijveld4 As String In VrijVeld4Historie
            txtVrijveld4.Properties.Items.Add(vrijveld4)
        Next
        For Each vrijveld5 As String In VrijVeld5Historie
            txtVrijveld5.Properties.Items.Add(vrijveld5)
        Next
        For Each bronInfo As String In bronHistorie
            cmbBron.Properties.Items.Add(bronInfo)
        Next
    End Sub
    Public Property Controller As ReserveringBeheerController
        Get
            Return _Controller
        End Get
        Set
            _Controller = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting True locks the editors and grids. Setting False only stores the flag, so controls
    ''' that were locked earlier stay locked.
    ''' </summary>
    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set
            varIsReadOnly = Value

            If Value Then
                ' The memos and the three grid views are set explicitly after the recursive pass,
                ' so they are read-only even where the tree walk only disabled a parent container.
                SetReadOnly(Me)
                txtMemo.ReadOnly = True
                txtMemoIntern.ReadOnly = True

                GridViewReserveringRegels.OptionsBehavior.ReadOnly = True
                GridViewBetalingen.OptionsBehavior.ReadOnly = True

                GridViewInformational.OptionsBehavior.ReadOnly = True

            End If
        End Set
    End Property

    ''' <summary>
    ''' Recursive walk: editors become read-only, the Gantt viewer gets its own read-only flag,
    ''' grids are disabled, and any other control is disabled after its children are handled.
    ''' Because this also disables the user control itself when called with Me, every child becomes
    ''' non-interactive under WinForms rules, whatever its own setting.
    ''' </summary>
    Private Sub SetReadOnly(ByVal control As Control)
        If TypeOf (control) Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf (control) Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf (control) Is GridControl Then
            control.Enabled = False
        Else
            If control.Controls.Count > 0 Then
                For Each ctrl As Control In control.Controls
                    SetReadOnly(ctrl)
                Next
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
    End Sub


    Private Sub FillRateplans(gridView As GridView)

        ' Nothing happens when the grid view has no ToegepasteRateplan column.
        If gridView.Columns.ColumnByFieldName("ToegepasteRateplan") IsNot Nothing Then


            Dim ptrcmb As RepositoryItemLookUpEdit = New RepositoryItemLookUpEdit()

            ptrcmb.ValueMember = "ID"
            ptrcmb.DisplayMember = "Naam"
            ptrcmb.AllowNullInput = DefaultBoolean.True
            ptrcmb.NullText = ""

            ' A new repository item is made on each call, so the KeyDown handler is removed from
            ' the column's previous editor first to keep it from being attached twice.
            If gridView.Columns("ToegepasteRateplan").ColumnEdit IsNot Nothing Then
                RemoveHandler gridView.Columns("ToegepasteRateplan").ColumnEdit.KeyDown, AddressOf ComboKeyDown
            End If
            AddHandler ptrcmb.KeyDown, AddressOf ComboKeyDown

            ptrcmb.Columns.Clear()
            ' Popup columns are Naam (180), Vanaf and TotEnMet (80 each, short date format), all
            ' sized through DrawingUtils.PixelsToScreen. The popup is 300 wide, so the columns fit
            ' it exactly.
            ptrcmb.Columns.Add(New LookUpColumnInfo("Naam", DrawingUtils.PixelsToScreen(180)))
            ptrcmb.Columns.Add(New LookUpColumnInfo("Vanaf", My.Resources.UIStrings.Vanaf, DrawingUtils.PixelsToScreen(80), FormatType.DateTime, "d", True, HorzAlignment.Near))
            ptrcmb.Columns.Add(New LookUpColumnInfo("TotEnMet", My.Resources.UIStrings.TotEnMet, DrawingUtils.PixelsToScreen(80), FormatType.DateTime, "d", True, HorzAlignment.Near))
            ' Typing searches the first column, Naam, and only while the popup is open. No data
            ' source is set here.
            ptrcmb.AutoSearchColumnIndex = 0
            ptrcmb.PopupWidth = DrawingUtils.PixelsToScreen(300)
            ptrcmb.SearchMode = SearchMode.OnlyInPopup

            AddHandler ptrcmb.EditValueChanged, AddressOf ComboEditValueChanged

            gridView.Columns("ToegepasteRateplan").ColumnEdit = ptrcmb

        End If

    End Sub
    ''' <summary>
    ''' Same pattern as FillRateplans, but uses a checked combo so a row can hold several actions at
    ''' once.
    ''' </summary>
    Private Sub FillActies(gridView As GridView)

        If gridView.Columns.ColumnByFieldName("ToegepasteActies") IsNot Nothing Then
            Dim ptrcmb As RepositoryItemCheckedComboBoxEdit = New RepositoryItemCheckedComboBoxEdit
            ptrcmb.ValueMember = "ID"
            ptrcmb.DisplayMember = "Naam"
            ptrcmb.AllowNullInput = DefaultBoolean.True
            ptrcmb.NullText = ""

            If gridView.Columns("ToegepasteActies").ColumnEdit IsNot Nothing Then
                RemoveHandler gridView.Columns("ToegepasteActies").ColumnEdit.KeyDown, AddressOf ComboKeyDown
            End If
            AddHandler ptrcmb.KeyDown, AddressOf ComboKeyDown

            AddHandler ptrcmb.EditValueChanged, AddressOf ComboEditValueChanged
            gridView.Columns("ToegepasteActies").ColumnEdit = ptrcmb
        End If


    End Sub

    ''' <summary>
    ''' Commits the active editor's value to the row as soon as it changes, instead of when the cell
    ''' loses focus. It always posts on GridViewReserveringRegels, whichever grid raised the event.
    ''' </summary>
    Private Sub ComboEditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        GridViewReserveringRegels.PostEditor()
    End Sub

    Private Sub ComboKeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            ' Delete writes Nothing into the focused cell of the reservation-line grid. Setting
            ' Handled stops the editor from also processing the key.
            GridViewReserveringRegels.SetRowCellValue(GridViewReserveringRegels.FocusedRowHandle, GridViewReserveringRegels.FocusedColumn, Nothing)
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Builds one combined lookup list in a fixed order: objects first as Accommodatie, then
    ''' accommodations as Voorziening, then extra costs as Kosten. Soort tells later code which kind
    ''' of row was picked.
    ''' </summary>
    Private Sub FillObjecten()


        _objectenCombo.AllowNullInput = False
        _objectenCombo.NullText = ""

        _Objecten = AccommodatieLijstController.InstanceGet.FetchAllOjects()
        _accommodaties = AccommodatieLijstController.InstanceGet.FetchAll()


        Dim objectenInReservering = Controller.GetAccommodatiesInReserveringForExtraKosten()

        ' The cost list depends on the reservation, the accommodations already in it, all known
        ' costs and the outstanding-cost value.
        _Extrakosten = KostenLijstController.GetKostenLijst(Controller.Reservering, objectenInReservering, False, KostenLijstController.InstanceGet.FetchAll(), _outstandingCosts.Value)


        Dim comboItems = New List(Of ReserveringComboItem)
        For Each obj In _Objecten
            comboItems.Add(New ReserveringComboItem() With {.Code = obj.Code.ToString(), .Naam = obj.Naam, .Id = obj.ID, .Soort = RegelSoort.Accommodatie})
        Next

        For Each acc In _accommodaties

            ' For any of the four OptieNaarDefinitief statuses, an accommodation is offered only
            ' if a reservation line already uses it. For example, with lines on IDs 3 and 5,
            ' accommodation 8 is skipped and 3 and 5 are listed.
            If (Controller.Reservering.Status = ReserveringStatus.OptieNaarDefinitief OrElse Controller.Reservering.Status = ReserveringStatus.OptieNaarDefinitiefExactSyncError OrElse Controller.Reservering.Status = ReserveringStatus.OptieNaarDefinitiefHotekSyncError OrElse Controller.Reservering.Status = ReserveringStatus.OptieNaarDefinitiefUitIbizaSyncError) AndAlso Not Controller.Reservering.ReserveringRegel.Any(Function(r) r.Accommodatie = acc.ID) Then Continue For
            comboItems.Add(New ReserveringComboItem() With {.Code = acc.Code.ToString(), .Naam = acc.Naam, .Id = acc.ID, .Soort = RegelSoort.Voorziening})
        Next


        ' Every cost after the first one whose code contains "--Overig--" is grayed out. The flag
        ' is set after the Add, so the marker itself is not grayed: for codes A, --Overig--, B
        ' only B is grayed.
        Dim extraKostenGrayedOut = False
        For Each extraKost In _Extrakosten
            comboItems.Add(New ReserveringComboItem() With {.Code = extraKost.Code.ToString(), .Naam = extraKost.GetOmschrijving(1), .Id = extraKost.ID, .Soort = RegelSoort.Kosten, .GrayedOut = extraKostenGrayedOut})
            If extraKost.Code.Contains("--Overig--") Then extraKostenGrayedOut = True
        Next
        _objectenCombo.DataSource = comboItems


        _objectenCombo.View.OptionsFilter.AllowFilterEditor = False
        _objectenCombo.View.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never


        ' The popup view is rebuilt with only Code and Naam visible. Soort and Id stay in the view
        ' as hidden columns and are kept out of the customization form, so users cannot show them.
        _objectenCombo.View.Columns.Clear()
        _objectenCombo.View.Columns.AddField("Code").Visible = True
        _objectenCombo.View.Columns.AddField("Naam").Visible = True

        Dim coll As GridColumn = Nothing
        coll = _objectenCombo.View.Columns.AddField("Soort")
        coll.Visible = False
        coll.OptionsColumn.ShowInCustomizationForm = False

        coll = _objectenCombo.View.Columns.AddField("Id")
        coll.Visible = False
        coll.OptionsColumn.ShowInCustomizationForm = False

    End Sub

    ''' <summary>
    ''' Commits only when the popup closed with an accepted value (Normal), not when it was
    ''' cancelled.
    ''' </summary>
    Private Sub PostEditor(ByVal sender As Object, ByVal e As ClosedEventArgs)
        If (e.CloseMode = PopupCloseMode.Normal) Then
            GridViewReserveringRegels.PostEditor()
        End If
    End Sub

    Private Sub FillBtwPercentages(ByVal view As GridView)
        ' Skipped without a reservation, because the valid rates depend on its invoice date, or
        ' when the grid has no Btw column.
        If Controller.Reservering Is Nothing OrElse view.Columns("Btw") Is Nothing Then
            Return
        End If

        Dim rilkcbo As RepositoryItemLookUpEdit = New RepositoryItemLookUpEdit()
        With rilkcbo
            With .Mask
                .MaskType = MaskType.Numeric
                ' Numeric mask P2 shows the stored fraction as a percentage with two decimals.
                ' UseMaskAsDisplayFormat applies the same format when the cell is not being
                ' edited.
                .EditMask = "P2"
            End With
            .ValueMember = "ID"
            .DisplayMember = "PercentageHuidig"
            ' The rates are those valid on the invoice date. When there is no invoice date,
            ' Date.MaxValue is used, so the rates valid at the latest date are listed.
            .DataSource = BtwPercentageBeheerController.InstanceGet.GeldigeTarieven(Controller.GetFactuurDatum(Controller.Reservering).GetValueOrDefault(Date.MaxValue))
            With .Mask
                .UseMaskAsDisplayFormat = True
            End With
            .NullText = ""


            .Columns.Clear()
            .Columns.Add(New LookUpColumnInfo("Omschrijving"))
            .Columns.Add(New LookUpColumnInfo("PercentageHuidig"))
            .Columns.Add(New LookUpColumnInfo("Vanaf"))
            .Columns.Add(New LookUpColumnInfo("PercentageVanaf"))
            .AutoSearchColumnIndex = 0
            .SearchMode = SearchMode.OnlyInPopup
        End With

        view.Columns("Btw").ColumnEdit = rilkcbo
    End Sub

    Private Sub FillArrangementen(ByVal arrangementen As List(Of ArrangementItem))

        ' The flag is kept True while the data source changes and reset in Finally, including on
        ' the early Return, so it never stays set.
        _disableArrangementCombo = True
        Try
            ' With no arrangements, the label and combo are hidden and the old data source is left
            ' unchanged.
            If arrangementen Is Nothing OrElse arrangementen.Count = 0 Then
                lblArrangement.Visible = False
                ArrangementenCombo.Visible = False
                Return
            End If

            lblArrangement.Visible = True
            ArrangementenCombo.Visible = True

            Dim arrangementItems = arrangementen
            ' Clearing the data source first forces a rebind even when the same list instance is
            ' passed again.
            ArrangementenCombo.Properties.DataSource = Nothing
            ArrangementenCombo.Properties.DataSource = arrangementItems

            ArrangementenCombo.Properties.DisplayMember = "Naam"
            ArrangementenCombo.Properties.ValueMember = "ID"

            ArrangementenCombo.Properties.SelectAllItemVisible = False
            ArrangementenCombo.Properties.AllowMultiSelect = True

            ArrangementenCombo.Properties.PopupResizeMode = ResizeMode.LiveResize
            ArrangementenCombo.Properties.PopupSizeable = True
        Finally
            _disableArrangementCombo = False
        End Try
    End Sub

    Private Sub FillTouroperators()
        Dim id As Integer
        ' Keeps the current selection; if EditValue is not an integer, id becomes 0.
        Integer.TryParse(cmbTouroperator.EditValue, id)
        Dim touros As BindingList(Of Touroperator) = TouroperatorLijstController.InstanceGet.FetchAll()
        ' Lists active tour operators plus the currently selected one even if it is inactive. For
        ' example, a reservation tied to inactive operator 7 still shows that operator.
        cmbTouroperator.Properties.DataSource = touros.Where(Function(t) t.Actief OrElse t.ID = id).ToList
        cmbTouroperator.Properties.DisplayMember = "Naam"
        cmbTouroperator.Properties.ValueMember = "ID"

        ' The previous ID is written back after the data source changes, so the selection survives
        ' the rebind.
        cmbTouroperator.EditValue = id

        cmbTouroperator.Properties.PopupResizeMode = ResizeMode.LiveResize
        cmbTouroperator.Properties.PopupSizeable = True
    End Sub

    ''' <summary>
    ''' Binds the customer, invoice-to and placed-by editors to their server-mode sources and
    ''' restores each previous selection. Customer and placed-by fall back to 0 when their value is
    ''' not an integer.
    ''' </summary>
    Private Sub FillKlanten()
        Dim Id As Integer
        Integer.TryParse(cmbKlant.EditValue, Id)
        cmbKlant.Properties.DataSource = _GarrofenServerModeSource
        cmbKlant.Properties.DisplayMember = "BedrijfsnaamOrContactpersoon"
        cmbKlant.Properties.ValueMember = "ID"

        cmbKlant.EditValue = Id

        cmbKlant.Properties.PopupResizeMode = ResizeMode.LiveResize
        cmbKlant.Properties.PopupSizeable = True

        Dim FactuurId As Integer?
        ' Invoice-to uses a nullable ID, so an empty editor stays empty instead of becoming 0 like
        ' the other two.
        If String.IsNullOrWhiteSpace(edtFactuurNaar.EditValue) Then
            FactuurId = Nothing
        Else
            FactuurId = edtFactuurNaar.EditValue
        End If

        edtFactuurNaar.Properties.DataSource = _GarrofenServerModeSourceF
        edtFactuurNaar.Properties.DisplayMember = "BedrijfsnaamOrContactpersoon"
        edtFactuurNaar.Properties.ValueMember = "ID"

        edtFactuurNaar.EditValue = FactuurId

        edtFactuurNaar.Properties.PopupResizeMode = ResizeMode.LiveResize
        edtFactuurNaar.Properties.PopupSizeable = True

        Dim ReserveerderId As Integer
        Integer.TryParse(cmbAangebrachtDoor.EditValue, ReserveerderId)
        cmbAangebrachtDoor.Properties.DataSource = _GarrofenServerModeSourceE
        cmbAangebrachtDoor.Properties.DisplayMember = "BedrijfsnaamOrContactpersoon"
        cmbAangebrachtDoor.Properties.ValueMember = "ID"

        cmbAangebrachtDoor.EditValue = ReserveerderId

        cmbAangebrachtDoor.Properties.PopupResizeMode = ResizeMode.LiveResize
        cmbAangebrachtDoor.Properties.PopupSizeable = True

    End Sub

End Class
