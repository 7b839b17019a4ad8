' A DevExpress editor control for one tour operator that acts as an observer of a
' TouroperatorBeheerController. The controller pushes the model in through UpdateView, which fills
' the text fields and rebinds the four grids while varInViewUpdate is True, so the change handlers
' ignore those programmatic writes. Each user edit goes the other way: an EditValueChanged or
' CellValueChanged handler forwards the new value to a matching controller Wijzig method, and grid
' rows are addressed by index. The DataSourceChanged handlers run after each rebind; they choose
' which columns show and attach fresh lookup editors. Option Compare Text makes every string
' Select Case here, including the FieldName matches, case-insensitive.
Option Compare Text
Option Strict On
Imports System.ComponentModel
Imports DevExpress.Utils
Imports Garrofen.Utils
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Reserveringsprogramma.My.Resources

Partial Public Class usrTouroperatorEditor : Inherits XtraUserControl
    Implements IObserver(Of Touroperator, ViewUpdateArgs)

    ''' <summary>
    ''' Receives every user edit. It is assigned only by the controller overload of the constructor,
    ''' so that overload must be used before any handler can forward a change.
    ''' </summary>
    Private varController As TouroperatorBeheerController
    ''' <summary>
    ''' Starts True so that change events raised by InitializeComponent and the country fill are
    ''' ignored. The constructor clears it, and UpdateView sets it again while it copies model
    ''' values into the editors.
    ''' </summary>
    Private varInViewUpdate As Boolean = True
    Private varIsReadOnly As Boolean


    ''' <summary>
    ''' Setting True locks the whole control tree through SetReadOnly. Setting False only stores the
    ''' flag and does not unlock controls that were locked earlier.
    ''' </summary>
    Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            varIsReadOnly = value
            If value Then SetReadOnly(Me)
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree recursively. Editors are marked ReadOnly, the Gantt viewer gets its
    ''' own flag, and a grid is disabled as a whole without visiting its children. Any other
    ''' container is first walked, then disabled itself, and leaf controls are simply disabled.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf (control) Is BaseEdit Then
            DirectCast(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf (control) Is GanttViewerPerJaar Then
            DirectCast(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf (control) Is GridControl Then
            control.Enabled = False
        Else
            ' The children are handled before the parent is disabled, so editors inside a panel
            ' end up ReadOnly as well as sitting in a disabled container.
            If control.Controls.Count > 0 Then
                For Each innerControl As Control In control.Controls
                    SetReadOnly(innerControl)
                Next
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' The designer constructor. It builds the components, loads the country lookup while the
    ''' update flag is still True, then re-enables the handlers, sets the captions and routes the
    ''' two embedded navigators' button clicks to the delete handlers.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        FillComboLanden(LandLijstController.InstanceGet.FetchAll)
        varInViewUpdate = False
        grpInstellingen.Text = ResourceStrings.Settings
        chkVerrekenenMeteigenaar.Text = ResourceStrings.CalculateProvisionWithOwner


        AddHandler GridControlCosts.EmbeddedNavigator.ButtonClick, AddressOf RowKostenDelete
        AddHandler GridControlActies.EmbeddedNavigator.ButtonClick, AddressOf RowActionDelete
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor first, so the components exist before the labels are
    ''' captioned. The observer registration comes last, so any UpdateView the controller triggers
    ''' finds varController already set.
    ''' </summary>
    Public Sub New(controller As TouroperatorBeheerController)
        Me.New()

        lblNaam.Text = UIStrings.Naam1
        lblAdres.Text = UIStrings.Adres1
        lblPostcode.Text = UIStrings.Postcode1
        lblPlaats.Text = UIStrings.Plaats1
        lblLand.Text = UIStrings.[Land1]
        lblProvisie.Text = UIStrings.Provisie
        LabelControl1.Text = ResourceStrings.VAT
        varController = controller

        varController.AddObserver(Me)
    End Sub
    ''' <summary>
    ''' Required by the observer interface; this file only declares it and never reads it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Touroperator, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Copies the observable into the editors while varInViewUpdate suppresses the change handlers,
    ''' so nothing is echoed back to the controller. An exception stops the copy at that point and
    ''' is caught without rethrow. Finally clears the flag in every case, so the editors respond to
    ''' the user again.
    ''' </summary>
    Public Sub UpdateView(observable As Touroperator, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Touroperator, ViewUpdateArgs).UpdateView
        varInViewUpdate = True
        Try
            txtNaam.Text = observable.Naam
            cmbLand.EditValue = observable.Land
            txtAdres.Text = observable.Adres
            txtPostcode.Text = observable.Postcode
            txtPlaats.Text = observable.Plaats
            txtProvisie.EditValue = observable.Provisie
            CalcEdit1.EditValue = observable.BtwPercentage

            ' Each grid's focused row handle is saved before the rebind and restored after it, so
            ' a refresh triggered by the user's own edit keeps the cursor on the same row
            ' position.
            Dim rowHandle = GridViewPrijzen.FocusedRowHandle
            GridViewPrijzen.BeginDataUpdate()
            ' Prices and stock are copied into new BindingLists, so the grids never edit the
            ' observable's collections directly. Those changes reach the model only through the
            ' controller's indexed Wijzig calls in the CellValueChanged handlers.
            GridControlPrijzen.DataSource = New BindingList(Of TouroperatorPrijs)(observable.Prijzen.ToList)
            GridViewPrijzen.EndDataUpdate()
            GridViewPrijzen.FocusedRowHandle = rowHandle

            rowHandle = GridViewVoorraad.FocusedRowHandle
            GridViewVoorraad.BeginDataUpdate()
            GridControlVoorraad.DataSource = New BindingList(Of TouroperatorVoorraad)(observable.Voorraad.ToList)
            GridViewVoorraad.EndDataUpdate()
            GridViewVoorraad.FocusedRowHandle = rowHandle

            rowHandle = GridViewCosts.FocusedRowHandle
            GridViewCosts.BeginDataUpdate()
            ' Costs and actions are bound to the observable's own collections, not to copies.
            GridControlCosts.DataSource = observable.Costs
            GridViewCosts.EndDataUpdate()
            GridViewCosts.FocusedRowHandle = rowHandle

            rowHandle = GridViewActies.FocusedRowHandle
            GridViewActies.BeginDataUpdate()
            GridControlActies.DataSource = observable.Actions
            GridViewActies.EndDataUpdate()
            GridViewActies.FocusedRowHandle = rowHandle

            txtVrijveld1.Text = observable.Vrijveld1
            TextEdit2.Text = observable.Vrijveld2
            TextEdit3.Text = observable.Vrijveld3
            TextEdit4.Text = observable.Vrijveld4
            TextEdit5.Text = observable.Vrijveld5
            cmbChannelmanagerCode.Text = observable.ChannelManagerCode
            chkUitgeschakeld.Checked = observable.Disabled

            ' Re-attaches the lookup editors to the cost and action columns, if those columns
            ' exist.
            FillCosts()
            FillActions()
            chkVerrekenenMeteigenaar.Checked = observable.VerrekenenMetEigenaar

        Catch ex As Exception
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the CostID column editor with a new lookup that stores a cost's ID and displays its
    ''' Code, drawn from KostenLijstController. Nothing happens until the grid has generated that
    ''' column from its data source.
    ''' </summary>
    Private Sub FillCosts()
        If GridViewCosts.Columns.ColumnByFieldName("CostID") IsNot Nothing Then
            Dim lookUp = New RepositoryItemLookUpEdit()
            lookUp.ValueMember = "ID"
            lookUp.DisplayMember = "Code"
            lookUp.AllowNullInput = DefaultBoolean.True
            lookUp.NullText = ""

            varController.Touroperator.Costs.Select(Function(k) k.CostID)
            ' Vul combo
            lookUp.DataSource = KostenLijstController.InstanceGet.FetchAll

            lookUp.Columns.Clear()
            lookUp.Columns.Add(New LookUpColumnInfo("Code"))
            lookUp.AutoSearchColumnIndex = 0
            lookUp.SearchMode = SearchMode.AutoComplete
            lookUp.AutoHeight = True
            ' Posting the editor and updating the row on every pick makes CellValueChanged fire at
            ' once, rather than only when the user leaves the cell or row.
            AddHandler lookUp.EditValueChanged, Sub(e, a)
                                                    Me.GridViewCosts.PostEditor()
                                                    Me.GridViewCosts.UpdateCurrentRow()
                                                End Sub
            GridViewCosts.Columns("CostID").ColumnEdit = lookUp
        End If
    End Sub

    ''' <summary>
    ''' Does the same as FillCosts for actions: it stores an action's ID and displays its Naam,
    ''' drawn from ActieLijstController.
    ''' </summary>
    Private Sub FillActions()
        If GridViewActies.Columns.ColumnByFieldName("ActionID") IsNot Nothing Then
            Dim lookUp = New RepositoryItemLookUpEdit()
            lookUp.ValueMember = "ID"
            lookUp.DisplayMember = "Naam"
            lookUp.AllowNullInput = DefaultBoolean.True
            lookUp.NullText = ""

            varController.Touroperator.Actions.Select(Function(k) k.ActionID)
            ' Vul combo

            lookUp.DataSource = ActieLijstController.InstanceGet.FetchAll
            lookUp.Columns.Clear()
            lookUp.Columns.Add(New LookUpColumnInfo("Naam"))
            lookUp.AutoSearchColumnIndex = 0
            lookUp.SearchMode = SearchMode.AutoComplete
            lookUp.AutoHeight = True
            AddHandler lookUp.EditValueChanged, Sub(e, a)
                                                    Me.GridViewActies.PostEditor()
                                                    Me.GridViewActies.UpdateCurrentRow()
                                                End Sub
            GridViewActies.Columns("ActionID").ColumnEdit = lookUp
        End If
    End Sub

    ''' <summary>
    ''' Every scalar handler follows the same pattern: return during UpdateView, otherwise pass the
    ''' editor's current value to the controller.
    ''' </summary>
    Private Sub txtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigNaam(txtNaam.Text)
    End Sub

    ''' <summary>
    ''' Binds the country lookup to anonymous rows of Id, Landnaam and all LandOmschrijving entries
    ''' joined with ", ". For example, three translations become "a, b, c". The popup width of 600
    ''' equals the two column widths, 200 plus 400, each scaled through DrawingUtils.PixelsToScreen.
    ''' </summary>
    Private Sub FillComboLanden(landen As List(Of Land))
        cmbLand.Properties.ValueMember = "Id"
        cmbLand.Properties.PopupWidth = DrawingUtils.PixelsToScreen(600)
        cmbLand.Properties.DisplayMember = "Landnaam"
        cmbLand.Properties.DataSource = landen.Select(Function(l) New With {.Id = l.ID, .Landnaam = l.Landnaam, .Vertalingen = String.Join(", ", l.LandOmschrijving)})
        cmbLand.Properties.Columns.Clear()
        cmbLand.Properties.Columns.Add(New LookUpColumnInfo("Landnaam", DrawingUtils.PixelsToScreen(200)))
        cmbLand.Properties.Columns.Add(New LookUpColumnInfo("Vertalingen", DrawingUtils.PixelsToScreen(400)))
    End Sub

    Private Sub cmbLand_EditValueChanged(sender As Object, e As EventArgs) Handles cmbLand.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' EditValue holds the Id member. A cleared lookup gives Nothing, which CInt turns into 0.
        varController.WijzigLand(CInt(cmbLand.EditValue))
    End Sub

    Private Sub txtAdres_EditValueChanged(sender As Object, e As EventArgs) Handles txtAdres.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigAdres(txtAdres.Text)
    End Sub

    Private Sub txtPostcode_EditValueChanged(sender As Object, e As EventArgs) Handles txtPostcode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigPostcode(txtPostcode.Text)
    End Sub

    Private Sub txtPlaats_EditValueChanged(sender As Object, e As EventArgs) Handles txtPlaats.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigPlaats(txtPlaats.Text)
    End Sub

    Private Sub txtProvisie_EditValueChanged(sender As Object, e As EventArgs) Handles txtProvisie.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' CDec of an empty EditValue (Nothing) yields 0, so clearing the field sends a commission
        ' of 0.
        varController.WijzigProvisie(CDec(txtProvisie.EditValue))
    End Sub

    ''' <summary>
    ''' Runs after each rebind. It shows only the channel code, the date range, the percentage and
    ''' the amount, and sets their widths and editors. All other columns are hidden and also removed
    ''' from the column customization form, so the user cannot bring them back.
    ''' </summary>
    Private Sub GridViewPrijzen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewPrijzen.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewPrijzen.Columns
            Select Case col.FieldName
                Case NameOf(TouroperatorPrijs.ChannelManagerCode)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(120)
                    col.Caption = "Channel"
                Case NameOf(TouroperatorPrijs.Vanaf)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(70)
                Case NameOf(TouroperatorPrijs.Tot)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(70)
                Case NameOf(TouroperatorPrijs.Percentage)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(70)
                    ' The percentage column gets a numeric editor built with the "P2" format
                    ' string.
                    col.ColumnEdit = UIHelper.getNumericCalcEdit("P2")
                Case NameOf(TouroperatorPrijs.Bedrag)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(70)
                    col.ColumnEdit = UIHelper.getCurrencyCalcEdit()
                Case Else
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The same column setup as for prices, applied to stock: channel code, date range and a
    ''' quantity editor built with the "N" format string.
    ''' </summary>
    Private Sub GridViewVoorraad_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewVoorraad.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewVoorraad.Columns
            Select Case col.FieldName
                Case NameOf(TouroperatorVoorraad.ChannelManagerCode)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(120)
                Case NameOf(TouroperatorVoorraad.Vanaf)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(70)
                Case NameOf(TouroperatorVoorraad.Tot)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(70)
                Case NameOf(TouroperatorVoorraad.Voorraad)
                    col.Visible = True
                    col.Width = DrawingUtils.PixelsToScreen(70)
                    col.ColumnEdit = UIHelper.getNumericCalcEdit("N")
                Case Else
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
    End Sub


    ''' <summary>
    ''' Translates a cell edit into a controller call. On the new item row, AddVoorraad creates the
    ''' entry and returns its index, and UpdateCurrentRow commits the grid row. The edited field is
    ''' then written to that new index.
    ''' </summary>
    Sub GridViewVoorraad_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewVoorraad.CellValueChanged
        Dim index = e.RowHandle
        If index < 0 Then
            If e.RowHandle = GridControl.NewItemRowHandle Then
                ' New row
                index = varController.AddVoorraad
            End If
            ' Force completion of add row so a new row is made
            GridViewVoorraad.UpdateCurrentRow()
        Else
            ' The view handle is mapped to the position in the bound list, because sorting or
            ' filtering can make them differ. For example, with a descending sort, view row 0 can
            ' be list item 3.
            index = GridViewVoorraad.ViewRowHandleToDataSourceIndex(index)
        End If
        Select Case e.Column.FieldName
            Case NameOf(TouroperatorVoorraad.ChannelManagerCode)
                varController.WijzigVoorraadChannelMangerCode(index, CStr(e.Value))
            Case NameOf(TouroperatorVoorraad.Vanaf)
                varController.WijzigVoorraadVanaf(index, CDate(e.Value))
            Case NameOf(TouroperatorVoorraad.Tot)
                varController.WijzigVoorraadTot(index, CDate(e.Value))
            Case NameOf(TouroperatorVoorraad.Voorraad)
                varController.WijzigVoorraad(index, CInt(e.Value))
            Case Else
                ' Any column not handled here throws, so a newly shown column needs a matching
                ' case.
                Throw New InvalidOperationException("Kolom niet geimplementeerd")
        End Select
    End Sub

    ''' <summary>
    ''' Runs for any embedded navigator button on the costs grid. Handled stops the grid's own
    ''' action, and the focused row object is passed to the controller for removal.
    ''' </summary>
    Private Sub RowKostenDelete(sender As Object, e As NavigatorButtonClickEventArgs)
        e.Handled = True
        varController.RemoveKosten(DirectCast(GridViewCosts.GetFocusedRow(), TouroperatorCosts))
    End Sub
    ''' <summary>
    ''' The same for the actions grid: the focused TouroperatorAction is handed to RemoveActie.
    ''' </summary>
    Private Sub RowActionDelete(sender As Object, e As NavigatorButtonClickEventArgs)
        e.Handled = True
        varController.RemoveActie(DirectCast(GridViewActies.GetFocusedRow, TouroperatorAction))
    End Sub

    ''' <summary>
    ''' Follows the same flow as the stock handler: a new item row is created through AddPrijs, an
    ''' existing row is mapped to its list index, and then the edited column decides which
    ''' controller setter receives the value.
    ''' </summary>
    Private Sub GridViewPrijzen_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewPrijzen.CellValueChanged
        Dim index = e.RowHandle
        If index < 0 Then
            If e.RowHandle = GridControl.NewItemRowHandle Then
                ' New row
                index = varController.AddPrijs
            End If
            ' Force completion of add row so a new row is made
            GridViewPrijzen.UpdateCurrentRow()
        Else
            index = GridViewPrijzen.ViewRowHandleToDataSourceIndex(index)
        End If
        Select Case e.Column.FieldName
            Case NameOf(TouroperatorPrijs.ChannelManagerCode)
                varController.WijzigPrijsChannelMangerCode(index, CStr(e.Value))
            Case NameOf(TouroperatorPrijs.Vanaf)
                varController.WijzigPrijsVanaf(index, CDate(e.Value))
            Case NameOf(TouroperatorPrijs.Tot)
                varController.WijzigPrijsTot(index, CDate(e.Value))
            Case NameOf(TouroperatorPrijs.Percentage)
                varController.WijzigPrijsPercentage(index, CDec(e.Value))
            Case NameOf(TouroperatorPrijs.Bedrag)
                varController.WijzigPrijsBedrag(index, CDec(e.Value))
            Case Else
                Throw New InvalidOperationException("Kolom niet geimplementeerd")
        End Select
    End Sub

    Private Sub chkVerrekenenMeteigenaar_CheckedChanged(sender As Object, e As EventArgs) Handles chkVerrekenenMeteigenaar.CheckedChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigVerrekenenMetEigenaar(chkVerrekenenMeteigenaar.Checked)
    End Sub

    ''' <summary>
    ''' CDec turns a cleared VAT editor (Nothing) into 0.
    ''' </summary>
    Private Sub CalcEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles CalcEdit1.EditValueChanged
        If varInViewUpdate Then Exit Sub

        varController.WijzigBtwPercentage(CDec(CalcEdit1.EditValue))
    End Sub

    ''' <summary>
    ''' There is no controller Add call here. UpdateCurrentRow commits a new row into the collection
    ''' the grid is bound to, and then the focused row handle is used as the index as it stands.
    ''' Only handles of 0 or more reach the controller.
    ''' </summary>
    Private Sub GridViewActions_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewActies.CellValueChanged
        Dim index = e.RowHandle
        If index < 0 Then
            ' Force completion of add row so a new row is made
            GridViewActies.UpdateCurrentRow()
            index = GridViewActies.FocusedRowHandle
        End If
        If index >= 0 Then
            Select Case e.Column.FieldName
                Case NameOf(TouroperatorAction.ActionID)
                    varController.WijzigActie(index, CInt(e.Value))
                Case NameOf(TouroperatorAction.TourOperatorActionType)
                    ' Enum.Parse accepts either the member name or its numeric text, so both forms
                    ' of the cell value resolve to the same TourOperatorActionType.
                    Dim type = CType([Enum].Parse(GetType(TourOperatorActionType), CStr(e.Value)), TourOperatorActionType)
                    varController.WijzigActionType(index, type)
                Case Else
                    Throw New InvalidOperationException("Kolom niet geimplementeerd")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the actions handler for costs: a new row is committed through the grid, then the
    ''' CostID or the cost type is forwarded by the row index.
    ''' </summary>
    Private Sub GridViewCosts_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewCosts.CellValueChanged
        Dim index = e.RowHandle
        If index < 0 Then
            ' Force completion of add row so a new row is made
            GridViewCosts.UpdateCurrentRow()
            index = GridViewCosts.FocusedRowHandle
        End If
        If index >= 0 Then
            Select Case e.Column.FieldName
                Case NameOf(TouroperatorCosts.CostID)
                    varController.WijzigKostenCode(index, CInt(e.Value))
                Case NameOf(TouroperatorCosts.TourOperatorCostType)
                    Dim type = CType([Enum].Parse(GetType(TourOperatorCostType), CStr(e.Value)), TourOperatorCostType)
                    varController.WijzigCostType(index, type)
                Case Else
                    Throw New InvalidOperationException("Kolom niet geimplementeerd")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Gives the Dutch display label for each cost type. Any value not listed gets an empty label.
    ''' </summary>
    Private Shared Function ConditieTypeToString(v As TourOperatorCostType) As String
        Select Case v
            Case TourOperatorCostType.RemoveFromReservation
                Return "Verwijder uit reservering"
            Case TourOperatorCostType.AddAndSubstractFromRent
                Return "Toevoegen en bedrag van huur aftrekken"
            Case TourOperatorCostType.AddOnTopOfRent
                Return "Toevoegen aan reservering"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Gives the Dutch display label for each action type. Any value not listed gets an empty
    ''' label.
    ''' </summary>
    Private Shared Function ActionConditieTypeToString(v As TourOperatorActionType) As String
        Select Case v
            Case TourOperatorActionType.RemoveFromReservation
                Return "Verwijder uit reservering"
            Case TourOperatorActionType.AddToReservation
                Return "Toevoegen aan reservering"
            Case TourOperatorActionType.AddToReservationAndRemoveAllOther
                Return "Toevoegen aan reservering en alle andere verwijderen"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Builds a lookup for the cost type column from one tuple per enum value. Item1 is the stored
    ''' enum value and Item2 is the shown label. Enum.GetValues returns the values sorted by their
    ''' underlying number, so the list follows that order.
    ''' </summary>
    Private Sub FillType()
        If GridViewCosts.Columns.ColumnByFieldName("TourOperatorCostType") IsNot Nothing Then
            Dim lookUp = New RepositoryItemLookUpEdit()
            lookUp.ValueMember = "Item1"
            lookUp.DisplayMember = "Item2"
            lookUp.AllowNullInput = DefaultBoolean.True
            lookUp.NullText = ""

            Dim typelijst As List(Of Tuple(Of TourOperatorCostType, String)) = New List(Of Tuple(Of TourOperatorCostType, String))
            For Each value As TourOperatorCostType In [Enum].GetValues(GetType(TourOperatorCostType))
                typelijst.Add(New Tuple(Of TourOperatorCostType, String)(value, ConditieTypeToString(value)))
            Next
            lookUp.DataSource = typelijst

            lookUp.Columns.Clear()
            lookUp.Columns.Add(New LookUpColumnInfo("Item2"))
            lookUp.AutoSearchColumnIndex = 0
            lookUp.SearchMode = SearchMode.AutoComplete
            lookUp.AutoHeight = True
            AddHandler lookUp.EditValueChanged, Sub(e, a)
                                                    Me.GridViewCosts.PostEditor()
                                                    Me.GridViewCosts.UpdateCurrentRow()
                                                End Sub
            GridViewCosts.Columns("TourOperatorCostType").ColumnEdit = lookUp
        End If
    End Sub
    ''' <summary>
    ''' Builds the same kind of lookup for the action type column, using ActionConditieTypeToString
    ''' for the labels.
    ''' </summary>
    Private Sub FillActionType()
        If GridViewActies.Columns.ColumnByFieldName("TourOperatorActionType") IsNot Nothing Then
            Dim lookUp = New RepositoryItemLookUpEdit()
            lookUp.ValueMember = "Item1"
            lookUp.DisplayMember = "Item2"
            lookUp.AllowNullInput = DefaultBoolean.True
            lookUp.NullText = ""

            Dim typelijst As List(Of Tuple(Of TourOperatorActionType, String)) = New List(Of Tuple(Of TourOperatorActionType, String))
            For Each value As TourOperatorActionType In [Enum].GetValues(GetType(TourOperatorActionType))
                typelijst.Add(New Tuple(Of TourOperatorActionType, String)(value, ActionConditieTypeToString(value)))
            Next
            lookUp.DataSource = typelijst

            lookUp.Columns.Clear()
            lookUp.Columns.Add(New LookUpColumnInfo("Item2"))
            lookUp.AutoSearchColumnIndex = 0
            lookUp.SearchMode = SearchMode.AutoComplete
            lookUp.AutoHeight = True
            AddHandler lookUp.EditValueChanged, Sub(e, a)
                                                    Me.GridViewActies.PostEditor()
                                                    Me.GridViewActies.UpdateCurrentRow()
                                                End Sub
            GridViewActies.Columns("TourOperatorActionType").ColumnEdit = lookUp
        End If
    End Sub
    ''' <summary>
    ''' Puts the cost code first and the type second, and attaches their lookups as soon as the
    ''' columns exist. Other columns are hidden but, unlike the price and stock grids, they stay
    ''' available in the customization form.
    ''' </summary>
    Private Sub GridViewCosts_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewCosts.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewCosts.Columns
            Select Case col.FieldName
                Case NameOf(TouroperatorCosts.CostID)
                    col.Caption = UIStrings.Code1
                    col.VisibleIndex = 0
                    col.Width = DrawingUtils.PixelsToScreen(200)

                    FillCosts()
                Case NameOf(TouroperatorCosts.TourOperatorCostType)
                    col.Caption = UIStrings.Type
                    col.VisibleIndex = 1
                    col.Width = DrawingUtils.PixelsToScreen(300)
                    FillType()
                Case Else
                    col.Visible = False
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Puts the action name first and the type second, and attaches their lookups. All other
    ''' columns are hidden.
    ''' </summary>
    Private Sub GridViewActies_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewActies.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewActies.Columns
            Select Case col.FieldName
                Case NameOf(TouroperatorAction.ActionID)
                    col.Caption = UIStrings.Naam
                    col.VisibleIndex = 0
                    col.Width = DrawingUtils.PixelsToScreen(200)

                    FillActions()
                Case NameOf(TouroperatorAction.TourOperatorActionType)
                    col.Caption = UIStrings.Type
                    col.VisibleIndex = 1
                    col.Width = DrawingUtils.PixelsToScreen(300)
                    FillActionType()
                Case Else
                    col.Visible = False
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Handles RowUpdated for both the costs and the actions views, and closes the active editor of
    ''' the costs view.
    ''' </summary>
    Private Sub GridViewCosts_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles GridViewCosts.RowUpdated, GridViewActies.RowUpdated
        GridViewCosts.CloseEditor()
    End Sub

    ''' <summary>
    ''' Vrijveld1 comes from txtVrijveld1, while Vrijveld2 to Vrijveld5 come from TextEdit2 to
    ''' TextEdit5, matching the order used in UpdateView.
    ''' </summary>
    Private Sub txtVrijveld1_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld1.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigVrijveld1(txtVrijveld1.Text)
    End Sub

    Private Sub txtVrijveld2_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit2.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigVrijveld2(TextEdit2.Text)
    End Sub

    Private Sub txtVrijveld3_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit3.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigVrijveld3(TextEdit3.Text)
    End Sub

    Private Sub txtVrijveld4_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit4.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigVrijveld4(TextEdit4.Text)
    End Sub

    Private Sub txtVrijveld5_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit5.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigVrijveld5(TextEdit5.Text)
    End Sub

    Private Sub cmbChannelmanagerCode_EditValueChanged(sender As Object, e As EventArgs) Handles cmbChannelmanagerCode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' Sends the combo's text rather than its EditValue, so typed text is forwarded as it is.
        varController.WijzigChannelmanagerCode(cmbChannelmanagerCode.Text)
    End Sub

    Private Sub chkUitgeschakeld_CheckedChanged(sender As Object, e As EventArgs) Handles chkUitgeschakeld.CheckedChanged
        If varInViewUpdate Then Exit Sub
        ' Forwards the disabled checkbox to the controller, except while UpdateView is filling the
        ' editors.
        varController.WijzigUitgeschakeld(chkUitgeschakeld.Checked)
    End Sub
End Class
