' A data-entry form for one collective invoice, kept in step with a Reservering through the
' observer interface. The controller pushes state in through UpdateView, which fills the header
' fields, the reservations grid and the payments grid. User actions flow back to the controller:
' choosing a customer calls WijzigKlant, deleting payments calls RemoveBetaling, and a changed
' payment row count calls ReCalculateBetaald. The _inViewUpdate flag is raised while the form
' writes values into its own controls, so the change events those writes trigger are not sent back
' to the controller. The print, preview and email menus are built once from the stored layouts of
' the Verzamelfactuur type.
Option Compare Text

Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Garrofen.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Unity
Imports Unity.Resolution

Partial Public Class frmVerzamelfactuur
    Inherits BaseForm
    Implements IObserver(Of Reservering, ViewUpdateArgs)

    ''' <summary>
    ''' Starts as True so that change events raised while the constructor initialises controls are
    ''' ignored. The constructor's Finally clears it, and UpdateView raises and clears it around
    ''' every refresh. cmbKlant_EditValueChanged and GridViewBetalingen_RowCountChanged check it.
    ''' </summary>
    Private _inViewUpdate As Boolean = True
    ''' <summary>
    ''' Per-form cache of customers keyed by ID, used only for display text. Entries are never
    ''' removed, so a customer keeps the data from its first fetch for the lifetime of the form.
    ''' </summary>
    Private ReadOnly _foundKlanten As New Dictionary(Of Integer, Klant)

    ''' <summary>
    ''' The server-mode source must exist before FillKlanten, because FillKlanten binds the customer
    ''' lookup to it. The Finally clears _inViewUpdate even if a step in between throws.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()
            _controller = New VerzamelfactuurController()
            _controller.AddObserver(Me)
            groupNavigatie.Visible = False
            _GarrofenServerModeSource = New GarrofenServerModeSource(QueryType.KlantenEigenaren)
            FillKlanten()
            ' Only layouts of the Verzamelfactuur type feed the print, preview and email submenus.
            FillSubMenu(ReserveringLayoutLijstController.InstanceGet().FetchAll.Where(
                Function(l) l.LayoutType = LayoutType.Verzamelfactuur))
            btnVerwijderen.Enabled = False
            ' Without the payments permission, both the add-payment button and the payments grid
            ' are hidden.
            If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Betalingen") Then
                Me.btnBetalingToevoegen.Visibility = BarItemVisibility.Never
                Me.GridControlBetalingen.Visible = False
            End If

            Me.gpTotalen.Text = My.Resources.UIStrings.Totalen
            Me.grmHoofd.Text = My.Resources.UIStrings.Factuur
            Me.lblKlant.Text = My.Resources.UIStrings.Klant
            Me.lblFactuurnummer.Text = My.Resources.UIStrings.Factuurnummer
            Me.lblFactuurDatum.Text = My.Resources.UIStrings.Factuurdatum
            Me.lblTotaal.Text = My.Resources.UIStrings.Totaal
            Me.lblProvisie.Text = My.Resources.UIStrings.Provisie
            Me.lblTouroperatorProvisieBedrag.Text = My.Resources.UIStrings.TouropProv
            Me.lblBtwLaag.Text = My.Resources.UIStrings.BtwLaag
            Me.lblBtwHoog.Text = My.Resources.UIStrings.BtwHoog
            Me.lblBtwOverig.Text = My.Resources.UIStrings.BtwOverig
            Me.btnAfdrukken.Caption = My.Resources.UIStrings.Afdrukken
            Me.btnAfdrukvoorbeeld.Caption = My.Resources.UIStrings.Afdrukvoorbeeld
            Me.btnEmailen.Caption = My.Resources.UIStrings.Emailen
            Me.btnBetalingToevoegen.Caption = My.Resources.UIStrings.BetalingToevoegen
            Me.colReserveringnummer.Caption = My.Resources.UIStrings.Reserveringnummer
            Me.colVertrekdatum.Caption = My.Resources.UIStrings.Vertrekdatum
            Me.colAankomstdatum.Caption = My.Resources.UIStrings.Aankomstdatum
            Me.colTotaalInclusiefBtw.Caption = My.Resources.UIStrings.TotaalInclBtw
            Me.GridViewBetalingen.ViewCaption = My.Resources.UIStrings.Betalingen

            _mandrillController = Garrofen.Shared.Container.RootContainer.Resolve(Of IMandrillController)()
            AddHandler GridControl1.EmbeddedNavigator.ButtonClick, AddressOf GridControl1_EmbeddedNavigator_ButtonClick
        Finally
            _inViewUpdate = False
        End Try
    End Sub
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Reservations_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Reservations"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Reservations_Delete"
        End Get
    End Property

    ''' <summary>
    ''' Turns a Boolean into a ribbon visibility, where True gives Always and False gives Never.
    ''' </summary>
    Private Function Visibility(visible As Boolean) As BarItemVisibility
        If visible Then
            Return BarItemVisibility.Always
        Else
            Return BarItemVisibility.Never
        End If
    End Function

    ''' <summary>
    ''' When the list is empty, the three output buttons are hidden and no submenu items are made.
    ''' Otherwise each layout yields one BarButtonItem that is linked into all three popup menus.
    ''' Each link's Data holds the parent button of its menu, and Tag holds the layout ID.
    ''' </summary>
    Private Sub FillSubMenu(layouts As IEnumerable(Of ReserveringLayoutLijstItem))
        btnAfdrukken.Visibility = Visibility(layouts.Any())
        btnAfdrukvoorbeeld.Visibility = Visibility(layouts.Any())
        btnEmailen.Visibility = Visibility(layouts.Any())
        If layouts.Count() > 0 Then
            For Each item In layouts
                Dim subMenuItem As New BarButtonItem With {.Caption = item.Naam}
                subMenuItem.Visibility = BarItemVisibility.Always
                btnAfdrukken.Manager.Items.Add(subMenuItem)
                PopupMenuAfdrukken.ItemLinks.Add(subMenuItem).Data = btnAfdrukken
                PopupMenuAfdrukvoorbeeld.ItemLinks.Add(subMenuItem).Data = btnAfdrukvoorbeeld
                PopupMenuEmailen.ItemLinks.Add(subMenuItem).Data = btnEmailen
                subMenuItem.Tag = item.ID
                subMenuItem.ActAsDropDown = True
                ' All three click handlers are attached to the same item, so each of them runs on
                ' every click of a layout entry, whichever menu it came from.
                AddHandler subMenuItem.ItemClick, AddressOf btnAfdrukken_ItemClick
                AddHandler subMenuItem.ItemClick, AddressOf btnAfdrukVoorbeeld_ItemClick
                AddHandler subMenuItem.ItemClick, AddressOf Emailen_ItemClick
            Next
        End If
    End Sub

    ''' <summary>
    ''' While the flag is raised, setting cmbKlant.EditValue does not call WijzigKlant again, which
    ''' would otherwise feed the same change back to the controller.
    ''' </summary>
    Public Sub UpdateView(observable As Reservering, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Reservering, ViewUpdateArgs).UpdateView
        Try
            _inViewUpdate = True

            ' Reservations can only be added once a customer is chosen, for example KlantID 0
            ' leaves the button disabled.
            btnReserveringenToevoegen.Enabled = observable.KlantID > 0
            cmbKlant.EditValue = observable.KlantID
            cmbFactuurDatum.EditValue = observable.Factuurdatum
            txtFactuurnummer.EditValue = observable.Factuurnummer
            txtTotaalInclBtw.EditValue = observable.TotaalInclusiefBtw

            txtProvisieBedr.EditValue = observable.ProvisieBedrag
            txtTouroperatorProvisieBedrag.EditValue = observable.TouroperatorProvisieBedrag

            edtBtwLaag.EditValue = observable.TotaalBtwLaag
            edtBtwHoog.EditValue = observable.TotaalBtwHoog
            edtBtwOverig.EditValue = observable.TotaalbtwOverig

            'Herladen is nodig ivm group fields op datum
            GridControl1.DataSource = Nothing
            ' Assigning Nothing first makes the grid treat the same Reserveringen collection as a
            ' new source and rebuild its grouping.
            GridControl1.DataSource = _controller.Reserveringen
            GridView1.RefreshData()

            ' Each refresh binds a new BindingList built from a ToList copy of the payments, so
            ' the grid does not hold the Reservering's own collection.
            Me.GridControlBetalingen.DataSource = New System.ComponentModel.BindingList(Of Betaling)(observable.Betaling.ToList)
            ' A record with ID 0 has not been stored yet, so payments cannot be added or edited
            ' until it has been.
            If observable.ID = 0 Then
                GridControlBetalingen.Enabled = False
                btnBetalingToevoegen.Enabled = False
            Else
                GridControlBetalingen.Enabled = True
                btnBetalingToevoegen.Enabled = True
            End If
        Finally
            _inViewUpdate = False
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key in the payments grid removes rows by the same rules as the navigator's Remove
    ''' button.
    ''' </summary>
    Private Sub GridControlBetalingen_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles GridControlBetalingen.ProcessGridKey
        If e.KeyCode = Keys.Delete Then
            RemoveSelectedBetalingen()
        End If
    End Sub

    Private Sub GridControlBetalingen_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
        If (e.Button.ButtonType = NavigatorButtonType.Remove) Then
            RemoveSelectedBetalingen()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while a cell editor is open, so Delete inside an editor does not remove rows.
    ''' If the focused payment has BetaaldViaReservering set, no row is removed, not even other
    ''' selected ones. Each selected view row handle is converted to a data source index before it
    ''' is passed to the controller, because sorting or grouping makes the two differ. Any exception
    ''' is shown as a message instead of being passed on.
    ''' </summary>
    Private Sub RemoveSelectedBetalingen()
        Try
            If GridViewBetalingen.ActiveEditor Is Nothing Then
                Dim focusedBetaling = TryCast(GridViewBetalingen.GetFocusedRow, Betaling)
                If focusedBetaling Is Nothing OrElse Not focusedBetaling.BetaaldViaReservering.HasValue Then
                    For Each rij In GridViewBetalingen.GetSelectedRows()
                        _controller.RemoveBetaling(GridViewBetalingen.ViewRowHandleToDataSourceIndex(rij))
                    Next
                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Column setup runs only once, guarded by varBetalingenIsInitialized. Every column becomes
    ''' read-only, and only Datum, Bedrag, Via and Referentie stay visible, in that order. The
    ''' CurrentChanged subscription is made against the binding manager of the data source present
    ''' at that first run.
    ''' </summary>
    Private Sub GridViewBetalingen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewBetalingen.DataSourceChanged
        If Not Me.varBetalingenIsInitialized Then
            varBetalingenIsInitialized = True
            For Each oCol As GridColumn In GridViewBetalingen.Columns
                With oCol
                    .OptionsColumn.AllowEdit = False
                    Select Case oCol.FieldName
                        Case "Datum"
                            .VisibleIndex = 0
                            .Width = DrawingUtils.PixelsToScreen(70)
                            .OptionsColumn.FixedWidth = True
                            .Caption = My.Resources.UIStrings.Datum
                        Case "Bedrag"
                            .VisibleIndex = 1
                            .OptionsColumn.FixedWidth = True
                            .ColumnEdit = UIHelper.getCurrencyCalcEdit()
                            .Width = DrawingUtils.PixelsToScreen(90)
                            .Caption = My.Resources.UIStrings.Bedrag
                        Case "Via"
                            .VisibleIndex = 2
                            .OptionsColumn.FixedWidth = True
                            .Width = DrawingUtils.PixelsToScreen(120)
                            .Caption = My.Resources.UIStrings.Betaalwijze
                        Case "Referentie"
                            .VisibleIndex = 3
                            .Caption = My.Resources.UIStrings.Referentie
                        Case Else
                            .Visible = False
                    End Select
                End With
            Next
            ' Each handler is removed before it is added, so the handler is attached only once
            ' even if this block is reached with it already attached.
            RemoveHandler GridControlBetalingen.BindingContext.Item(GridViewBetalingen.DataSource).CurrentChanged, AddressOf GridViewBetalingen_FocusedRowChanged
            RemoveHandler GridControlBetalingen.EmbeddedNavigator.ButtonClick, AddressOf GridControlBetalingen_EmbeddedNavigator_ButtonClick
            AddHandler GridControlBetalingen.BindingContext.Item(GridViewBetalingen.DataSource).CurrentChanged, AddressOf GridViewBetalingen_FocusedRowChanged
            AddHandler GridControlBetalingen.EmbeddedNavigator.ButtonClick, AddressOf GridControlBetalingen_EmbeddedNavigator_ButtonClick
            ' Sets the Remove button state for the row that is focused right after binding, before
            ' any focus change has happened.
            GridViewBetalingen_FocusedRowChanged(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Via holds a payment method ID. A non-negative value is shown as that method's name, and an
    ''' unknown ID gives an empty name through the null-conditional operator. A negative value, for
    ''' example -1, shows the fixed text "Import boekhouding".
    ''' </summary>
    Private Sub GridViewBetalingen_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewBetalingen.CustomColumnDisplayText
        If e.Column.FieldName = "Via" Then
            If CInt(e.Value) >= 0 Then
                e.DisplayText = BetaalwijzeLijstController.InstanceGet().GetById(CInt(e.Value))?.Naam
            Else
                e.DisplayText = "Import boekhouding"
            End If

        End If
    End Sub

    ''' <summary>
    ''' The Remove button is enabled by default and disabled again when the focused payment has
    ''' BetaaldViaReservering set. This is the same rule RemoveSelectedBetalingen applies.
    ''' </summary>
    Private Sub GridViewBetalingen_FocusedRowChanged(sender As Object, e As EventArgs) Handles GridViewBetalingen.FocusedRowChanged
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.Remove.Enabled = True
        Dim focusedBetaling = TryCast(GridViewBetalingen.GetFocusedRow, Betaling)
        If focusedBetaling IsNot Nothing Then
            If focusedBetaling.BetaaldViaReservering IsNot Nothing Then
                Me.GridControlBetalingen.EmbeddedNavigator.Buttons.Remove.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The paid amount is recalculated only for row count changes made by the user. Rebinding
    ''' inside UpdateView happens with the flag raised, so it does not trigger a recalculation.
    ''' </summary>
    Private Sub GridViewBetalingen_RowCountChanged(sender As Object, e As EventArgs) Handles GridViewBetalingen.RowCountChanged
        If Not _inViewUpdate Then
            _controller.ReCalculateBetaald()
        End If
    End Sub

    ''' <summary>
    ''' The actions group is built when the control is created. Email starts a new visual group, and
    ''' email, print and preview use the small ribbon styles. The copy button is hidden on this
    ''' form.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        groupActies = New RibbonPageGroup
        groupActies.ItemLinks.Add(btnReserveringenToevoegen)
        groupActies.ItemLinks.Add(btnBetalingToevoegen)
        Dim emailenLink = groupActies.ItemLinks.Add(btnEmailen)
        emailenLink.BeginGroup = True
        emailenLink.UserRibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        groupActies.ItemLinks.Add(btnAfdrukken).UserRibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        groupActies.ItemLinks.Add(btnAfdrukvoorbeeld).UserRibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        groupActies.Name = "groupActies"
        groupActies.ShowCaptionButton = False
        groupActies.Text = My.Resources.UIStrings.Acties
        pageHome.Groups.Add(groupActies)
        btnKopieeren.Visibility = BarItemVisibility.Never
    End Sub

    ''' <summary>
    ''' The lookup stores the customer ID as its value. Its text normally comes from
    ''' cmbKlant_CustomDisplayText instead of Contactpersoon.
    ''' </summary>
    Private Sub FillKlanten()
        cmbKlant.Properties.DataSource = _GarrofenServerModeSource
        cmbKlant.Properties.DisplayMember = "Contactpersoon"
        cmbKlant.Properties.ValueMember = "ID"
        cmbKlant.Properties.PopupResizeMode = ResizeMode.FrameResize
        cmbKlant.Properties.PopupSizeable = True
    End Sub

    ''' <summary>
    ''' Only Integer values are handled, and any other value keeps the editor's default text. A
    ''' positive ID, for example 42, shows "Code, name" from GetKlantByID(42). Zero or a negative ID
    ''' shows empty text.
    ''' </summary>
    Private Sub cmbKlant_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles cmbKlant.CustomDisplayText
        If TypeOf (e.Value) Is Integer Then
            Dim id = CInt(e.Value)
            If id > 0 Then
                Dim gevondenKlant = GetKlantByID(id)
                e.DisplayText = $"{gevondenKlant.Code}, {gevondenKlant.BedrijfsnaamOrContactpersoon}"
            Else
                e.DisplayText = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fetches a customer through KlantLijstController the first time its ID is asked for. Later
    ''' requests for that ID are served from _foundKlanten.
    ''' </summary>
    Private Function GetKlantByID(id As Integer) As Klant
        If Not _foundKlanten.ContainsKey(id) Then
            _foundKlanten.Add(id, KlantLijstController.GetById(id))
        End If
        Return _foundKlanten(id)
    End Function

    ''' <summary>
    ''' The left editor button opens the customer currently selected in the lookup, and does nothing
    ''' when no value is set.
    ''' </summary>
    Private Sub cmbKlant_Properties_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles cmbKlant.ButtonClick
        If e.Button.IsLeft Then
            Dim editor = DirectCast(sender, SearchLookUpEdit)
            If editor.EditValue IsNot Nothing Then
                usrKlant.OpenItem(CType(editor.EditValue, Integer), True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' In the customer popup, Code, Contactpersoon, Adres, Woonplaats and Email are shown in that
    ''' order and every other column is hidden. An unbound picture column with field name "cust" is
    ''' then inserted at position 0, ahead of them.
    ''' </summary>
    Private Sub SearchLookUpEdit1View_DataSourceChanged(sender As Object, e As EventArgs) Handles SearchLookUpEdit1View.DataSourceChanged
        Dim lookupView = DirectCast(sender, GridView)
        For Each col As GridColumn In lookupView.Columns
            With col
                Select Case col.FieldName
                    Case "Code"
                        .Visible = True
                        .VisibleIndex = 1
                        .Caption = My.Resources.UIStrings.Code
                    Case "Contactpersoon"
                        .Visible = True
                        .VisibleIndex = 2
                        .Caption = My.Resources.UIStrings.Contactpersoon
                    Case "Adres"
                        .Visible = True
                        .VisibleIndex = 3
                        .Caption = My.Resources.UIStrings.Adres
                    Case "Woonplaats"
                        .Visible = True
                        .VisibleIndex = 4
                        .Caption = My.Resources.UIStrings.Woonplaats
                    Case "Email"
                        .Visible = True
                        .VisibleIndex = 5
                        .Caption = My.Resources.UIStrings.Email
                    Case Else
                        .Visible = False
                End Select
            End With
        Next
        Dim typeColumn As New GridColumn
        typeColumn.Caption = "#"
        Dim pictureEditItem As New RepositoryItemPictureEdit
        pictureEditItem.NullText = " "
        ' The width of 20 pixels goes through DrawingUtils.PixelsToScreen, the same way the
        ' payment columns are sized.
        typeColumn.Width = DrawingUtils.PixelsToScreen(20)
        typeColumn.ColumnEdit = pictureEditItem
        typeColumn.FieldName = "cust"
        typeColumn.Name = "Type"
        typeColumn.OptionsColumn.AllowEdit = False
        typeColumn.UnboundType = DevExpress.Data.UnboundColumnType.Object
        typeColumn.Visible = True
        typeColumn.VisibleIndex = 0
        lookupView.Columns.Insert(0, typeColumn)
    End Sub

    ''' <summary>
    ''' Only user changes reach the controller. CInt turns a cleared value (Nothing) into 0.
    ''' </summary>
    Private Sub cmbKlant_EditValueChanged(sender As Object, e As EventArgs) Handles cmbKlant.EditValueChanged
        If Not _inViewUpdate Then
            Dim klantId = CInt(cmbKlant.EditValue)
            _controller.WijzigKlant(klantId, True)
        End If
    End Sub
End Class
