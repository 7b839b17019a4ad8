' Keeps a customer editor control and its controller in step. Each edit in its text boxes, combos
' and memo is passed to the controller, and the control is registered as an observer for language,
' country, settings and reservation-list data. Edits are passed on only while varInViewupdate is
' False, so values written into controls during a view update do not echo back into the
' controller. Country data also fills a country-to-language map, so picking a country can set the
' language as well. Option Compare Text makes string comparisons here case-insensitive, including
' the grid column name checks.
Option Compare Text

#Region "Imports"

Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Office.Utils
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Imports System.ComponentModel
Imports Garrofen.Data.Models

Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Utils
#End Region

Partial Public Class usrKlantEditor
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of Klant, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)
    Implements IObserver(Of List(Of Land), ViewUpdateArgs)
    Implements IObserver(Of Instelling, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Static texts BarLinkContainerItem"
#End Region

#Region "BarSubItem"
#End Region

#Region "Events automatisch verbonden met huidige control"

#End Region

    ''' <summary>
    ''' Rebuilds the letters menu with one submenu for each layout letter that is not an invoice
    ''' type. Each submenu has four buttons that all route to briefItemClick. Each button carries
    ''' its letter in Tag, so the shared handler can tell which letter was chosen. Without a
    ''' customer the method returns before touching the menu.
    ''' </summary>
    Public Sub ReFillBrieven()
        If varController.Klant Is Nothing Then Return

        Dim brieven As BindingList(Of LayoutBrief) = LayoutBriefLijstController.InstanceGet.FetchAll
        ' The button is shown only when at least one layout exists. For example, 3 layouts of
        ' which 1 is an invoice give a visible button with 2 submenus.
        btnBrieven.Visibility = Visibility(brieven.Count > 0)

        ClearBrieven()

        If brieven Is Nothing OrElse brieven.Count = 0 Then
            btnBrieven.Visibility = Visibility(brieven.Count > 0)
            Return
        End If

        For Each itm As LayoutBrief In brieven
            ' Invoice layouts are left out of this menu. If every layout is an invoice, the button
            ' stays visible but holds no submenus.
            If itm.Type <> BriefType.Factuur Then
                Dim barsub As New BarSubItem(btnBrieven.Manager, itm.Naam)

                Dim bm1 As New BarButtonItem(btnBrieven.Manager, STR_Afdrukken)
                bm1.Tag = itm
                AddHandler bm1.ItemClick, AddressOf briefItemClick
                barsub.AddItem(bm1)

                Dim bm2 As New BarButtonItem(btnBrieven.Manager, STR_Afdrukvoorbeeld)
                bm2.Tag = itm
                AddHandler bm2.ItemClick, AddressOf briefItemClick
                barsub.AddItem(bm2)

                Dim bm3 As New BarButtonItem(btnBrieven.Manager, STR_Emailen)
                bm3.Tag = itm
                AddHandler bm3.ItemClick, AddressOf briefItemClick
                barsub.AddItem(bm3)

                Dim bm4 As New BarButtonItem(btnBrieven.Manager, STR_Opslaan)
                bm4.Tag = itm
                AddHandler bm4.ItemClick, AddressOf briefItemClick
                barsub.AddItem(bm4)

                btnBrieven.AddItem(barsub)
            End If
        Next
    End Sub

    Public Sub CreateEindafrekening()
        If varController.Klant Is Nothing Then Return
        ' Customers with an ID of zero or below get no dialog.
        If varController.Klant.ID <= 0 Then Return

        ' Create runs before the modal dialog opens. Using disposes the form once ShowDialog
        ' returns.
        Using frm As New frmEindafrekening(varController.Klant.ID, Nothing)
            frm.Create()
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Setting True locks the whole control tree. Setting False only stores the flag and re-enables
    ''' nothing.
    ''' </summary>
    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            varIsReadOnly = value
            If value Then
                SetReadOnly(Me)
                ' txtMemo exposes Rtf and Modified, so it is not a BaseEdit. The recursion only
                ' disables it, and this line also marks it read-only.
                txtMemo.ReadOnly = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' DevExpress editors become read-only but stay enabled. The Gantt viewer uses its own flag.
    ''' Grids are disabled whole, without visiting their children. Any other control has its
    ''' children handled first and is then disabled itself, which also greys out the children it
    ''' contains.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf control Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf control Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf control Is GridControl Then
            control.Enabled = False
        Else
            If control.Controls.Count > 0 Then
                For Each ctr As Control In control.Controls
                    SetReadOnly(ctr)
                Next
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
    End Sub

    Public Sub SelectNaam()
        txtAanhef.SelectAll()
        txtAanhef.Focus()
    End Sub

    Public Sub UpdateViewTalen(observable As List(Of Taal), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Taal), ViewUpdateArgs).UpdateView
        FillComboTalen(observable)
    End Sub

    Public Sub UpdateViewLanden(observable As List(Of Land), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Land), ViewUpdateArgs).UpdateView
        FillComboLanden(observable)
    End Sub

    Private Sub FillComboLanden(landen As List(Of Land))
        cmbLand.Properties.ValueMember = "Id"
        cmbLand.Properties.PopupWidth = DrawingUtils.PixelsToScreen(600)
        cmbLand.Properties.DisplayMember = "Vertalingen"
        ' EditValue becomes the country Id. Vertalingen joins all LandOmschrijving entries with "
        ' | ", or falls back to Landnaam when there are none. For example, two descriptions A and
        ' B display as "A | B".
        cmbLand.Properties.DataSource = landen.Select(Function(l) New With {.Id = l.ID, .Landnaam = l.Landnaam, .Vertalingen = If(l.LandOmschrijving.Any(), String.Join(" | ", l.LandOmschrijving), l.Landnaam)}).ToList

        'meerdere kolomnen
        cmbLand.Properties.Columns.Clear()
        cmbLand.Properties.Columns.Add(New LookUpColumnInfo("Landnaam", DrawingUtils.PixelsToScreen(200)))
        cmbLand.Properties.Columns.Add(New LookUpColumnInfo("Vertalingen", DrawingUtils.PixelsToScreen(400)))
        ' Index 1 is the Vertalingen column, so typing in the lookup searches the joined
        ' translations rather than Landnaam.
        cmbLand.Properties.AutoSearchColumnIndex = 1

        ' The map is rebuilt on every country update. Countries without a TaalID get no entry, so
        ' choosing one leaves the language as it was.
        _landTalen.Clear()
        For Each l As Land In landen
            If l.TaalID IsNot Nothing Then _landTalen.Add(l.ID, CType(l.TaalID, Integer))
        Next
    End Sub

    ''' <summary>
    ''' The items are the Taal objects themselves. cmbTaal_CustomDisplayText turns each one into its
    ''' Omschrijving for display.
    ''' </summary>
    Private Sub FillComboTalen(talen As List(Of Taal))
        cmbTaal.Properties.Items.Clear()
        For Each tl As Taal In talen
            cmbTaal.Properties.Items.Add(tl)
        Next
    End Sub

    Private Sub SetList(list As List(Of Reservering))

        ' When called off the UI thread, the assignment is marshalled with Invoke, which blocks
        ' until the grid has been bound.
        If Me.InvokeRequired OrElse gridHistorie.InvokeRequired Then
            Me.Invoke(Sub() gridHistorie.DataSource = list)
        Else
            Try
                ' On the direct path, an exception thrown while binding is discarded and the grid
                ' keeps its previous source.
                gridHistorie.DataSource = list
            Catch ex As Exception

            End Try
        End If

    End Sub

#Region "UpdateView Methods"

    ''' <summary>
    ''' TextChanged fires on every keystroke, so the controller receives each intermediate value.
    ''' Typing "123" sends "1", "12" and then "123".
    ''' </summary>
    Private Sub txtKlantnummer_ValueChanged(sender As Object, e As EventArgs) Handles txtKlantnummer.TextChanged
        If varInViewupdate = False Then varController.WijzigKlantnummer(txtKlantnummer.Text)
    End Sub

    Private Sub txtAdres_ValueChanged(sender As Object, e As EventArgs) Handles txtAdres.TextChanged
        If varInViewupdate = False Then varController.WijzigAdres(txtAdres.Text)
    End Sub

    Private Sub txtAdres2_ValueChanged(sender As Object, e As EventArgs) Handles txtAdres2.TextChanged
        If varInViewupdate = False Then varController.WijzigAdres2(txtAdres2.Text)
    End Sub

    Private Sub txtBankrekeningNummer_ValueChanged(sender As Object, e As EventArgs) Handles txtBankrekeningNummer.TextChanged
        If varInViewupdate = False Then varController.WijzigRekeningnummer(txtBankrekeningNummer.Text)
    End Sub

    ''' <summary>
    ''' IBAN and BIC listen to EditValueChanged instead of TextChanged, but still pass the Text
    ''' property.
    ''' </summary>
    Private Sub txtIBAN_EditValueChanged(sender As Object, e As EventArgs) Handles txtIBAN.EditValueChanged
        If varInViewupdate = False Then varController.WijzigIBAN(txtIBAN.Text)
    End Sub

    Private Sub txtBIC_EditValueChanged(sender As Object, e As EventArgs) Handles txtBIC.EditValueChanged
        If varInViewupdate = False Then varController.WijzigBIC(txtBIC.Text)
    End Sub

    Private Sub txtNaamrekeninghouder_ValueChanged(sender As Object, e As EventArgs) Handles txtNaamRekeninghouder.TextChanged
        If varInViewupdate = False Then varController.WijzigNaamrekeninghouder(txtNaamRekeninghouder.Text)
    End Sub

    Private Sub txtBtwNummer_ValueChanged(sender As Object, e As EventArgs) Handles txtBtwnummer.TextChanged
        If varInViewupdate = False Then varController.WijzigBtwNummer(txtBtwnummer.Text)
    End Sub

    Private Sub txtTelefoon_ValueChanged(sender As Object, e As EventArgs) Handles txtTelefoon.TextChanged
        If varInViewupdate = False Then varController.WijzigTelefoonnummer(txtTelefoon.Text)
    End Sub

    Private Sub txtTelefoonMob_ValueChanged(sender As Object, e As EventArgs) Handles txtTelefoonMob.TextChanged
        If varInViewupdate = False Then varController.WijzigMobielnummer(txtTelefoonMob.Text)
    End Sub

    Private Sub txtFax_ValueChanged(sender As Object, e As EventArgs) Handles txtFax.TextChanged
        If varInViewupdate = False Then varController.WijzigFaxnummer(txtFax.Text)
    End Sub

    Private Sub txtEmail_ValueChanged(sender As Object, e As EventArgs) Handles txtEmail.TextChanged
        ' The validation icon is set even during a view update, so a loaded address shows its
        ' status at once. Empty clears the icon, a valid address gets User1 (drawn as a check mark
        ' by GetErrorIcon), and an invalid one gets Critical.
        If String.IsNullOrEmpty(txtEmail.Text) Then
            DxErrorProvider1.SetError(txtEmail, "", ErrorType.None)
        ElseIf txtEmail.Text.Trim().IsEmail Then
            DxErrorProvider1.SetError(txtEmail, My.Resources.UIStrings.GeldigEmailAdres, ErrorType.User1)
        Else
            DxErrorProvider1.SetError(txtEmail, My.Resources.UIStrings.OngeldigEMailAdres, ErrorType.Critical)
        End If

        If varInViewupdate = False Then varController.WijzigEmail(txtEmail.Text)
    End Sub

    Private Sub txtEmail2_ValueChanged(sender As Object, e As EventArgs) Handles txtEmail2.TextChanged
        ' Uses the same three-way icon rule as txtEmail.
        If String.IsNullOrEmpty(txtEmail2.Text) Then
            DxErrorProvider1.SetError(txtEmail2, "", ErrorType.None)
        ElseIf txtEmail2.Text.Trim().IsEmail Then
            DxErrorProvider1.SetError(txtEmail2, My.Resources.UIStrings.GeldigEmailAdres, ErrorType.User1)
        Else
            DxErrorProvider1.SetError(txtEmail2, My.Resources.UIStrings.OngeldigEMailAdres, ErrorType.Critical)
        End If

        If varInViewupdate = False Then varController.WijzigEmail2(txtEmail2.Text)
    End Sub

    Private Sub txtPostcode_ValueChanged(sender As Object, e As EventArgs) Handles txtPostcode.TextChanged
        If varInViewupdate = False Then varController.WijzigPostcode(txtPostcode.Text)
    End Sub

    Private Sub txtPlaats_ValueChanged(sender As Object, e As EventArgs) Handles txtPlaats.TextChanged
        If varInViewupdate = False Then varController.WijzigWoonPlaats(txtPlaats.Text)
    End Sub

    Private Sub txtWachtwoord_EditValueChanged(sender As Object, e As EventArgs) Handles txtWachtwoord.EditValueChanged
        If varInViewupdate = False Then varController.WijzigWachtwoord(CStr(txtWachtwoord.EditValue))
    End Sub

    Private Sub txtProvisie_EditValueChanged(sender As Object, e As EventArgs) Handles txtProvisie.EditValueChanged
        If varInViewupdate = False Then varController.WijzigProvicie(CDec(txtProvisie.EditValue))
    End Sub

    Private Sub txtDagenEigengebruik_EditValueChanged(sender As Object, e As EventArgs) Handles txtDagenEigengebruik.EditValueChanged
        If varInViewupdate = False Then
            ' Any conversion or controller exception is swallowed, leaving the controller value
            ' unchanged. CInt rounds to even, so 2.5 becomes 2 and 3.5 becomes 4.
            Try
                varController.WijzigAantalDagenEigenGebruik(CInt(txtDagenEigengebruik.EditValue))
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub txtKortingEigenGebruik_EditValueChanged(sender As Object, e As EventArgs) Handles txtKortingEigenGebruik.EditValueChanged
        If varInViewupdate = False Then
            Try
                ' As above, a failing CDec or controller call is ignored.
                varController.WijzigKortingEigenGebruik(CDec(txtKortingEigenGebruik.EditValue))
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub txtLand_ValueChanged(sender As Object, e As EventArgs) Handles cmbLand.EditValueChanged
        If varInViewupdate = False Then
            ' The country is stored first, and then its mapped language replaces the current one.
            ' For example, country 5 with TaalID 3 leads to WijzigTaal(3).
            varController.WijzigLand(CType(cmbLand.EditValue, Integer))
            If _landTalen.ContainsKey(CType(cmbLand.EditValue, Integer)) Then
                varController.WijzigTaal(_landTalen(CType(cmbLand.EditValue, Integer)))
            End If
        End If
    End Sub

    Private Sub cmbTaal_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles cmbTaal.CustomDisplayText
        ' An empty selection is shown as blank text rather than the type name.
        If e.Value Is Nothing Then
            e.DisplayText = ""
        Else
            Dim talen As Taal = CType(e.Value, Taal)
            e.DisplayText = talen.Omschrijving
        End If
    End Sub

    Private Sub txtTaal_ValueChanged(sender As Object, e As EventArgs) Handles cmbTaal.SelectedValueChanged
        If varInViewupdate = False Then varController.WijzigTaal(CType(cmbTaal.SelectedItem, Taal).ID)
    End Sub

    Private Sub txtContactpersoon_ValueChanged(sender As Object, e As EventArgs) Handles txtContactpersoon.TextChanged
        If varInViewupdate = False Then varController.WijzigContactpersoon(txtContactpersoon.Text)
    End Sub

    Private Sub txtMemo_ValueChanged(sender As Object, e As EventArgs) Handles txtMemo.TextChanged
        ' Only edits that set Modified are forwarded, and the full RTF markup is sent rather than
        ' plain text.
        If varInViewupdate = False AndAlso txtMemo.Modified Then varController.WijzigMemo(txtMemo.Rtf)
    End Sub

#End Region

    Private Sub DxErrorProvider1_GetErrorIcon(e As DevExpress.XtraEditors.DXErrorProvider.GetErrorIconEventArgs) Handles DxErrorProvider1.GetErrorIcon
        ' User1 marks a valid e-mail address here and swaps in the check icon. Other error types
        ' keep the provider's default icons.
        If e.ErrorType = ErrorType.User1 Then
            e.ErrorIcon = My.Resources.Resources.check2
        End If
    End Sub

#Region "Unload Controls"

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing Then
                RemoveHandler DxErrorProvider1.GetErrorIcon, AddressOf DxErrorProvider1_GetErrorIcon

                ' Set first so that change events raised while controls are torn down do not reach
                ' the controller.
                varInViewupdate = True

                'Beschikbaar maken voor garbage collect
                'Varibale Dispose, en functions die is opgezet als observer
                ClearBrieven()

                If (components IsNot Nothing) Then
                    components.Dispose()
                End If

                If varController IsNot Nothing Then
                    ' The observer is removed before the controller is disposed, so the controller
                    ' holds no reference to this control afterwards.
                    varController.RemoveObserver(Me)
                    varController.Dispose()
                    varController = Nothing
                End If
                cmbLand.Dispose()
                cmbLand = Nothing

                ' These controllers come from InstanceGet and outlive this control. Unregistering
                ' stops them calling UpdateView on a disposed control and lets it be collected.
                TaalLijstController.InstanceGet().RemoveObserver(Me)
                LandLijstController.InstanceGet().RemoveObserver(Me)
                InstellingenBeheerController.InstanceGet().RemoveObserver(Me)

                ReserveringLijstController.InstanceGet.RemoveObserver(Me)
            End If
        Finally
            ' Runs even if any cleanup step above throws, so the base class always releases its
            ' handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "IObserver(Of Klant, ViewUpdateArgs)"

    ''' <summary>
    ''' Each observer interface has its own flag, so muting customer notifications leaves the
    ''' language feed untouched.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Klant, ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyKlant
        End Get
        Set(value As Boolean)
            _DisableNotifyKlant = value
        End Set
    End Property
#End Region

#Region "IObserver(Of List(Of Taal), ViewUpdateArgs)"
    Private Property DisableNotify1 As Boolean Implements IObserver(Of List(Of Taal), ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyTaal
        End Get
        Set(value As Boolean)
            _DisableNotifyTaal = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Status cells show the enum's ToEnumString text instead of its raw value. The Tag column is
    ''' computed from the whole row through Accommodaties.
    ''' </summary>
    Private Sub GridViewHistorie_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridViewHistorie.CustomDrawCell
        If e.Column.FieldName = "Status" Then
            e.DisplayText = CType(e.CellValue, ReserveringStatus).ToEnumString
        ElseIf e.Column.FieldName = "Tag" Then
            e.DisplayText = Accommodaties(CType(GridViewHistorie.GetRow(e.RowHandle), Reservering))
        End If
    End Sub
End Class
