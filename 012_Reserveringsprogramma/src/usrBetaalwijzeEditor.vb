' An editor control for a payment method (Betaalwijze). It copies the model's fields into
' DevExpress editors and sends each user edit back to a BetaalwijzeBeheerController. The
' controller is passed to the constructor, which registers the control as its observer, and
' UpdateView then refreshes the editors. The varInViewUpdate flag is raised during construction
' and during UpdateView, so change events caused by the code's own assignments are not sent back
' to the controller. Editors are also shown or hidden by active license modules and settings, and
' IsReadOnly locks the whole control tree.
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports Unity

Public Class usrBetaalwijzeEditor
    Implements IObserver(Of Garrofen.Data.Models.Betaalwijze, ViewUpdateArgs)

#Region "Properties"
    Private varController As BetaalwijzeBeheerController
    ''' <summary>
    ''' True while the control writes values into its own editors. Every change handler returns
    ''' early while it is set, so assigning fields in UpdateView does not call the controller's
    ''' Wijzig methods for each field.
    ''' </summary>
    Private varInViewUpdate As Boolean
    Private varIsReadOnly As Boolean
#End Region

#Region "IObserver"

    Public Property DisableNotify As Boolean Implements IObserver(Of Garrofen.Data.Models.Betaalwijze, ViewUpdateArgs).DisableNotify

    Public Sub UpdateView(observable As Garrofen.Data.Models.Betaalwijze,
                          viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Garrofen.Data.Models.Betaalwijze, ViewUpdateArgs).UpdateView
        ' The flag is raised before the first assignment, and the Finally clears it even if an
        ' assignment throws; otherwise every handler would stay muted.
        Me.varInViewUpdate = True

        Try
            Me.txtTerminalID.Text = observable.TerminalId
            Me.txtTerminalIP.Text = observable.TerminalIp
            Me.cmbManagementSystemID.EditValue = observable.TerminalManagementSystemId
            Me.txtPort.EditValue = observable.TerminalPort

            Me.txtOmschrijving.Text = observable.Naam
            Me.txtGrootboek.EditValue = observable.Grootboekrekening

            Me.txtDagboekcode.Text = observable.DagboekCode
            Me.txtKruispost.EditValue = observable.KruispostRekening
            Me.chkAllowCcv.EditValue = observable.UseForPaymentProvider
            Me.chkUserForTerminal.EditValue = observable.UseForPaymentTerminal
            Me.chkReferenceRequired.EditValue = observable.ReferenceRequired

            ' The group is set here too because CheckedChanged does not fire when the new value
            ' equals the current one.
            Me.grpCCVTerminal.Visible = Me.chkUserForTerminal.Checked

            ' The ledger, journal code and transit account editors are disabled only when the
            ' update is for adding a record and the "Sync - Exact" feature flag is on. The flag
            ' validator is resolved from the root container on each update.
            If viewUpdateArgs.CrudActie = CrudActie.Toevoegen AndAlso (
                Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IFeatureFlagValidator)().IsFeatureFlagEnabled("Sync - Exact")) Then
                Me.txtGrootboek.Enabled = False
                Me.txtDagboekcode.Enabled = False
                Me.txtKruispost.Enabled = False
            End If

        Catch ex As Exception

        Finally
            Me.varInViewUpdate = False
        End Try
    End Sub

#End Region

#Region "Controls"
    Private Sub txtOmschrijving_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOmschrijving.EditValueChanged
        If Me.varInViewUpdate = True Then Return
        Me.varController.WijzigNaam(Me.txtOmschrijving.Text)
    End Sub

    Private Sub txtGrootboek_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrootboek.EditValueChanged
        If Me.varInViewUpdate = True Then Return
        ' An empty editor is passed as Nothing; otherwise the value goes through CInt, so an edit
        ' value of 8000 reaches the controller as the integer 8000.
        If Me.txtGrootboek.EditValue Is Nothing Then
            Me.varController.WijzigGrootboekrekening(Nothing)
        Else
            Me.varController.WijzigGrootboekrekening(CInt(Me.txtGrootboek.EditValue))
        End If

    End Sub

    Private Sub txtDagboekcode_EditValueChanged(sender As Object, e As EventArgs) Handles txtDagboekcode.EditValueChanged
        If Me.varInViewUpdate = True Then Return
        Me.varController.WijzigDagboekcode(Me.txtDagboekcode.Text)
    End Sub

    Private Sub SpinEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtKruispost.EditValueChanged

        If Me.varInViewUpdate = True Then Return
        ' This follows the same Nothing-or-CInt rule as the ledger account handler.
        If Me.txtKruispost.EditValue Is Nothing Then
            Me.varController.WijzigKruispost(Nothing)
        Else
            Me.varController.WijzigKruispost(CInt(Me.txtKruispost.EditValue))
        End If

    End Sub

    Private Sub ChkAllowBuckaroo_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllowCcv.CheckedChanged
        If Me.varInViewUpdate = True Then Return
        Me.varController.WijzigUseForPaymentProvider(Me.chkAllowCcv.Checked)
    End Sub

    Private Sub chkReferenceRequired_CheckedChanged(sender As Object, e As EventArgs) Handles chkReferenceRequired.CheckedChanged
        If Me.varInViewUpdate = True Then Return
        Me.varController.WijzigReferenceRequired(Me.chkReferenceRequired.Checked)
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkUserForTerminal.CheckedChanged
        ' Visibility is set before the flag check, so the terminal group follows the checkbox even
        ' while the view is being filled.
        Me.grpCCVTerminal.Visible = Me.chkUserForTerminal.Checked

        If Me.varInViewUpdate = True Then Return
        Me.varController.WijzigUseForPaymentTerminal(Me.chkUserForTerminal.Checked)
    End Sub

    Private Sub txtTerminalID_EditValueChanged(sender As Object, e As EventArgs) Handles txtTerminalID.EditValueChanged
        If Me.varInViewUpdate = True Then Return
        Me.varController.WijzigTerminalID(Me.txtTerminalID.Text)
    End Sub

    Private Sub cmbManagementSystemID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbManagementSystemID.SelectedIndexChanged
        If Me.varInViewUpdate = True Then Return
        ' The selected edit value is passed to the controller as a string via CStr.
        Me.varController.WijzigTerminalManagementSystemID(CStr(Me.cmbManagementSystemID.EditValue))
    End Sub

    Private Sub txtTerminalIP_EditValueChanged(sender As Object, e As EventArgs) Handles txtTerminalIP.EditValueChanged
        If Me.varInViewUpdate = True Then Return
        Me.varController.WijzigTerminalIP(Me.txtTerminalIP.Text)
    End Sub

    Private Sub txtPort_EditValueChanged(sender As Object, e As EventArgs) Handles txtPort.EditValueChanged
        If Me.varInViewUpdate = True Then Return
        ' Unlike the ledger and transit fields, an empty port is not passed as Nothing; CInt of
        ' Nothing yields 0.
        Me.varController.WijzigTerminalPort(CInt(Me.txtPort.EditValue))
    End Sub

#End Region

#Region "Constructors"
    Public Property IsReadOnly As Boolean
        Get
            Return Me.varIsReadOnly
        End Get
        Set(ByVal value As Boolean)
            Me.varIsReadOnly = value

            ' Only True starts the tree walk. Setting False just stores the flag and does not undo
            ' changes made earlier.
            If value = True Then SetReadOnly(Me)
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree recursively. Editors become ReadOnly, GanttViewerPerJaar gets its own
    ''' IsReadOnly, and grids are disabled. A container first has each child handled and is then
    ''' disabled itself, and any other leaf control is disabled.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf control Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = True
            Return
        End If

        If TypeOf control Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
            Return
        End If

        If TypeOf control Is DevExpress.XtraGrid.GridControl Then
            control.Enabled = False
            Return
        End If

        If control.Controls.Count > 0 Then
            For Each subCtrl As Control In control.Controls
                SetReadOnly(subCtrl)
            Next

            control.Enabled = False
            Return
        End If

        control.Enabled = False
    End Sub

    Public Sub New()
        MyBase.New()
        ' The flag is raised around InitializeComponent, so edit events from the designer's
        ' initial values return early while varController is still Nothing.
        Me.varInViewUpdate = True
        Me.InitializeComponent()

        Me.varInViewUpdate = False

        ' These two labels take their text from a different resource set than the labels set in
        ' the controller constructor.
        Me.LabelControl1.Text = Garrofen.Dto.Resources.ResourceStrings.DiaryCode
        Me.LabelControl2.Text = Garrofen.Dto.Resources.ResourceStrings.TransitoryAccount
    End Sub


    Public Sub New(controller As BetaalwijzeBeheerController)
        ' Chaining to the parameterless constructor creates the controls first. The controller is
        ' stored before AddObserver, so the handlers can reach it once edits start.
        Me.New()


        Me.varController = controller
        Me.varController.AddObserver(Me)
        Me.grpBetaalwijze.Text = My.Resources.UIStrings.Betaalwijze1

        Me.lblNaam.Text = My.Resources.UIStrings.Naam
        Me.lblGrootboek.Text = My.Resources.UIStrings.Grootboekrekening
        Me.LabelControl1.Text = Garrofen.Dto.Resources.ResourceStrings.DiaryCode
        Me.lblOverlegAccountant.Text = My.Resources.UIStrings.OverlegMetUwAccountant
        Me.lblBeschrijvingBetaalwijze.Text = My.Resources.UIStrings.IndienEenGrootboekrekeningIsIngevuldWorden

        ' The journal code editor and its label are hidden only when neither the Exact module nor
        ' the CRM_Mutatie module is active; either one keeps them visible.
        If Not LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.Exact) AndAlso
            Not LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.CRM_Mutatie) Then
            Me.txtDagboekcode.Visible = False
            Me.LabelControl1.Visible = False
        End If

        ' Both payment checkboxes appear only when the IdealAvans module is active and the CCV API
        ' key in the settings is not blank. Hiding chkUserForTerminal does not hide
        ' grpCCVTerminal, which still follows the checkbox's state.
        If LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.IdealAvans) AndAlso
           Not InstellingenBeheerController.InstanceGet().GetObservableObject.CcvApiKey.IsNullOrEmptyOrWhiteSpace() Then
            Me.chkAllowCcv.Visible = True
            Me.chkUserForTerminal.Visible = True
        Else
            Me.chkUserForTerminal.Visible = False
            Me.chkAllowCcv.Visible = False
        End If


    End Sub
#End Region

End Class
