' A WinForms user control that edits one feature record (Kenmerk) held by a controller, with the
' controller acting as the observable. The controller pushes the record into the editors through
' UpdateView, and each editor's change handler sends the new value back through a matching
' controller method. A shared flag mutes those handlers while the control itself is filling
' editors, so pushing values in does not echo straight back to the controller. Per-language name
' and group are edited on a single panel that moves onto whichever language tab is selected; each
' tab's Tag holds the language ID. The default-value editor is swapped at runtime for one that
' suits the feature's kind.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraTab

Public Class usrKenmerkEditor
    Implements IObserver(Of Kenmerk, ViewUpdateArgs)

    ''' <summary>
    ''' Set only by the controller constructor, which is also the only place besides UpdateView that
    ''' clears varInViewUpdate. Because that flag starts True, a control built with the
    ''' parameterless constructor alone has every change handler exit before it would reach this
    ''' unset field.
    ''' </summary>
    Private varController As Garrofen.ReserveringsProgramma.Controllers.KenmerkenBeheerController

    'Zolang de waarden nog in de view worden bijgewerkt moeten we de events even stilleggen
    'anders wordt bij ieder sluiten van de keywordview overstuur omdat de waarden worden verlaten en de instellingen al lang niet meer worden gerespecteerd
    Private varInViewUpdate As Boolean = True
    Private varIsReadOnly As Boolean
    ''' <summary>
    ''' True only while a default-value edit is being passed to the controller. UpdateView checks it
    ''' so a notification raised by that call does not replace the editor the user is typing in.
    ''' </summary>
    Private varTextEditorHasValue As Boolean
    ''' <summary>
    ''' Replaced at runtime by ResetDefaultControl. Because the field is WithEvents, assigning a new
    ''' control moves the Handles binding with it, so txtDefaultWaarde_EditValueChanged fires for
    ''' whichever editor is current.
    ''' </summary>
    Friend WithEvents txtDefaultWaarde As DevExpress.XtraEditors.BaseEdit

    Public Property IsReadOnly() As Boolean
        Get
            IsReadOnly = varIsReadOnly
        End Get
        Set(ByVal Value As Boolean)
            varIsReadOnly = Value
            ' Setting False only stores the flag and re-enables nothing; setting True walks the
            ' whole control tree once.
            If (Not Value) Then Exit Property
            SetReadOnly(Me)
        End Set
    End Property

    ''' <summary>
    ''' Recurses through the control tree. DevExpress editors are made read-only but stay enabled,
    ''' the year Gantt viewer gets its own read-only flag, and grids are disabled. Other containers
    ''' have their children handled first and are then disabled themselves. A BaseEdit match stops
    ''' the recursion at that control.
    ''' </summary>
    Private Sub SetReadOnly(ByVal control As Control)
        Dim obj As Object
        obj = control
        If (TypeOf (obj) Is BaseEdit) Then
            CType(control, BaseEdit).Properties.ReadOnly = True
        ElseIf (TypeOf (obj) Is GanttViewerPerJaar) Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf (TypeOf (obj) Is DevExpress.XtraGrid.GridControl) Then
            control.Enabled = False
        ElseIf (control.Controls.Count > 0) Then
            For Each kid As Control In control.Controls
                SetReadOnly(kid)
            Next
            control.Enabled = False
        Else
            control.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Captions are assigned from resources after InitializeComponent, so they override the
    ''' designer text and follow the resource culture.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        lblNaam.Text = My.Resources.UIStrings.Naam1
        lblSoort.Text = My.Resources.UIStrings.Soort1
        lblDefaultWaarde.Text = My.Resources.UIStrings.DefaultWaarde
        lblGroep.Text = My.Resources.UIStrings.Groep1
        lblSortering.Text = My.Resources.UIStrings.Sortering
        chkGebruikAlsFilter.Text = My.Resources.UIStrings.GebruikenAlsFilter
        lblNaamKenmerk.Text = My.Resources.UIStrings.Naam1
        lblGroepKenmerk.Text = My.Resources.UIStrings.Groep1
        GroupControl1.Text = Garrofen.Dto.Resources.ResourceStrings.Properties
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Maps a kind to its localized caption. Any value without a case yields an empty string.
    ''' </summary>
    Private Shared Function GetDisplayText(ByVal mvrKenmerk As KenmerkSoort) As String
        Dim strReturn As String = String.Empty
        Select Case mvrKenmerk
            Case Garrofen.Data.Models.KenmerkSoort.JaNee
                strReturn = My.Resources.UIStrings.JaNee
            Case Garrofen.Data.Models.KenmerkSoort.Bedrag
                strReturn = My.Resources.UIStrings.Bedrag
            Case Garrofen.Data.Models.KenmerkSoort.Decimaal
                strReturn = My.Resources.UIStrings.Decimaal
            Case Garrofen.Data.Models.KenmerkSoort.GeheelGetal
                strReturn = My.Resources.UIStrings.GeheelGetal
            Case Garrofen.Data.Models.KenmerkSoort.Tekst
                strReturn = My.Resources.UIStrings.Tekst
        End Select
        Return strReturn
    End Function

    Private Sub cmbSoort_CustomDisplayText(ByVal sender As Object, ByVal e As CustomDisplayTextEventArgs) Handles cmbSoort.CustomDisplayText
        ' The lookup's raw value is converted to an integer and then to the kind, so the shown
        ' text comes from GetDisplayText rather than from the bound DisplayMember.
        e.DisplayText = GetDisplayText(CInt(e.Value))
    End Sub

    Private Sub cmbSoort_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSoort.EditValueChanged
        ' Same guard as every handler below: changes made while the view is being filled are not
        ' sent back to the controller.
        If (varInViewUpdate) Then Exit Sub
        varController.WijzigSoort(cmbSoort.EditValue)
    End Sub

    ''' <summary>
    ''' Builds a fresh editor for the feature's kind and installs it in place of the current one.
    ''' For kind value 0 the new editor's text starts as the feature name. UpdateView calls this
    ''' before writing values, so the TypedDefaultWaarde assignment lands in the new editor.
    ''' </summary>
    Private Sub StelDefaultWaardeEditorIn(ByVal kenmerk As Kenmerk)
        If (kenmerk Is Nothing) Then Exit Sub
        'Toch de editor vervangen en toevoegen aan "properties"
        Dim DefaultWaardeControl As DevExpress.XtraEditors.BaseEdit = UIHelper.GetEditorForKenmerkSoort(kenmerk.Soort)
        If (kenmerk.Soort = 0) Then
            DefaultWaardeControl.Text = kenmerk.Naam
        End If
        ResetDefaultControl(DefaultWaardeControl)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Clears the list first, so repeated calls do not duplicate entries. Groups are fetched from
    ''' the list controller, filtered by the edited controller's IsObject.
    ''' </summary>
    Public Sub RefillGroups()
        cmbGroup.Properties.Items.Clear()
        cmbGroup.Properties.Items.AddRange(Garrofen.ReserveringsProgramma.Controllers.KenmerkenLijstController.InstanceGet().FetchGroups(varController.IsObject))
    End Sub

    ''' <summary>
    ''' Order matters here. The language tabs must exist before SetOmschrijvingActiveTab, which
    ''' reads the selected tab's Tag, and the flag is cleared only after that first fill so the fill
    ''' is not sent to the controller.
    ''' </summary>
    Public Sub New(ByVal controller As Garrofen.ReserveringsProgramma.Controllers.KenmerkenBeheerController)
        Me.New()
        varController = controller
        varController.AddObserver(Me)
        Dim mvrComboData As New List(Of ComboItem)
        ' One lookup row per enum value. The property names Item and Displaytext must match the
        ' ValueMember and DisplayMember strings below exactly.
        For Each Value As Garrofen.Data.Models.KenmerkSoort In [Enum].GetValues(GetType(Garrofen.Data.Models.KenmerkSoort))
            mvrComboData.Add(New ComboItem() With {.Item = Value, .Displaytext = GetDisplayText(Value)})
        Next
        cmbSoort.Properties.DataSource = mvrComboData
        cmbSoort.Properties.ValueMember = "Item"
        cmbSoort.Properties.DisplayMember = "Displaytext"
        Dim mvrLC = New LookUpColumnInfo("Displaytext")
        cmbSoort.Properties.Columns.Add(mvrLC)

        GenerateLandenTabs(Garrofen.ReserveringsProgramma.Controllers.TaalLijstController.InstanceGet.FetchAll())
        SetOmschrijvingActiveTab(varController.GetObservableObject())
        varInViewUpdate = False

        'Groep
        RefillGroups()

        'kenmerkType
        cmbKenmerkType.Properties.Items.Clear()
        ' The items are the enum values themselves, so EditValue holds a FeatureType and
        ' UpdateView can assign observable.FeatureType directly.
        For Each stype In [Enum].GetValues(GetType(Garrofen.Data.Models.FeatureType))
            cmbKenmerkType.Properties.Items.Add(stype)
        Next
    End Sub

#Region "Implementation of IObserver"

    ''' <summary>
    ''' Keep track of Disabled state.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Kenmerk, ViewUpdateArgs).DisableNotify

    Public Sub UpdateView(ByVal observable As Kenmerk, ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Kenmerk, ViewUpdateArgs).UpdateView
        If (observable Is Nothing) Then Exit Sub
        ' The Try/Finally resets the flag even if a setter throws, so the editors do not stay
        ' muted.
        varInViewUpdate = True
        Try

            If (Not varTextEditorHasValue) Then
                StelDefaultWaardeEditorIn(observable)
            End If
            txtNaam.Text = observable.Naam
            cmbSoort.EditValue = observable.Soort
            ' The kind can only be changed while the record's ID is 0.
            cmbSoort.Enabled = (observable.ID = 0)
            txtDefaultWaarde.EditValue = observable.TypedDefaultWaarde
            cmbGroup.EditValue = observable.Groep
            txtSortering.EditValue = observable.Sortering
            chkGebruikAlsFilter.Checked = observable.UseForFilter
            chkOnlyOffline.Checked = observable.OnlyOffline
            ' A null Priority becomes index 0; ComboBoxEdit1_SelectedIndexChanged sends the index
            ' back as the priority.
            ComboBoxEdit1.SelectedIndex = observable.Priority.GetValueOrDefault()
            cmbKenmerkType.EditValue = observable.FeatureType

            chkIsPark.Checked = observable.IsParkFeature
            ' The park checkbox is shown only while the record's ID is 0.
            chkIsPark.Visible = (observable.ID = 0)
            chkIsTag.Checked = observable.IsTag

            SetOmschrijvingActiveTab(observable)
        Finally
            varInViewUpdate = False
        End Try
    End Sub

#End Region

    Private Sub txtNaamLand_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaamLand.EditValueChanged
        If (varInViewUpdate) Then Exit Sub
        ' The selected tab's Tag is the language ID as a string (see GenerateLandenTabs), passed
        ' unchanged to the controller.
        varController.WijzigOmschrijving(XtraTabControl1.SelectedTabPage.Tag, txtNaamLand.Text)
    End Sub

    Private Sub TextEdit1_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaam.EditValueChanged
        If (varInViewUpdate) Then Exit Sub
        varController.WijzigNaam(txtNaam.EditValue)
    End Sub

    Private Sub ResetDefaultControl(ByVal control As DevExpress.XtraEditors.BaseEdit)
        ' The old editor is removed before the new one is added, so only one default-value editor
        ' sits in the group. It is placed at the kind combo's left edge, 5 pixels above the
        ' default-value label's top, with the name box's width and a height of 20.
        GroupControl1.Controls.Remove(txtDefaultWaarde)
        txtDefaultWaarde = control
        GroupControl1.Controls.Add(txtDefaultWaarde)
        txtDefaultWaarde.Anchor = System.Windows.Forms.AnchorStyles.Left Or _
            System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        txtDefaultWaarde.Location = New System.Drawing.Point(cmbSoort.Left, lblDefaultWaarde.Top - 5)
        txtDefaultWaarde.Name = "txtDefaultWaarde"
        txtDefaultWaarde.Size = New System.Drawing.Size(txtNaam.Width, 20)
        txtDefaultWaarde.TabIndex = 5

    End Sub

    Private Sub GenerateLandenTabs(ByVal landen As List(Of Taal))
        ' Tabs are cleared first so a rebuild does not duplicate languages. Each new tab is
        ' captioned with the language description, and its ID is stored as a string in Tag.
        XtraTabControl1.TabPages.Clear()
        For Each land In landen
            Dim tab As DevExpress.XtraTab.XtraTabPage = XtraTabControl1.TabPages.Add(land.Omschrijving)
            tab.Tag = CStr(land.ID)
        Next
    End Sub

    Private Sub XtraTabControl1_SelectedPageChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabControl1.SelectedPageChanged
        If (XtraTabControl1.SelectedTabPage Is Nothing) Then Exit Sub
        pnlNaamLand.Dock = DockStyle.Fill 'Hiermee toch dit als 1 geheel behandelen
        ' Adding the panel to a new parent removes it from the previous tab, so the one panel only
        ' ever appears on the selected tab. Its fields are then refilled for that tab's language.
        XtraTabControl1.SelectedTabPage.Controls.Add(pnlNaamLand)
        SetOmschrijvingActiveTab(varController.GetObservableObject)
    End Sub

    ''' <summary>
    ''' Shows the first description whose Land equals the tab's ID and loads that language's groups.
    ''' For example, a tab tagged "2" matches the description with Land 2. With no match, the name
    ''' is cleared and the group list stays empty.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(ByVal observable As Kenmerk)
        If (observable Is Nothing) Then Exit Sub
        cmbGroepOmschrijving.Properties.Items.Clear()
        Dim landID As Integer = CInt(XtraTabControl1.SelectedTabPage.Tag)
        For Each Omschrijving In observable.KenmerkOmschrijving
            If (landID = Omschrijving.Land) Then

                txtNaamLand.Text = Omschrijving.Omschrijving
                cmbGroepOmschrijving.Properties.Items.AddRange(Garrofen.ReserveringsProgramma.Controllers.KenmerkenLijstController.InstanceGet().FetchGroups(landID, observable.IsObject))
                cmbGroepOmschrijving.EditValue = Omschrijving.Groep
                Exit Sub
            End If
        Next
        txtNaamLand.Text = String.Empty
    End Sub

    Private Sub txtDefaultWaarde_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDefaultWaarde.EditValueChanged
        If (varInViewUpdate) Then Exit Sub
        ' Raised inside a Try/Finally around the controller call, so an UpdateView triggered by
        ' that call keeps the current editor, and the flag drops afterwards even on error.
        varTextEditorHasValue = True
        Try
            varController.WijzigDefaultWaarde(txtDefaultWaarde.EditValue)
        Finally
            varTextEditorHasValue = False
        End Try
    End Sub

    ''' <summary>
    ''' Bound to TextChanged despite its name, so every keystroke sends the current text to
    ''' ChangeGroup.
    ''' </summary>
    Private Sub cmbGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroup.TextChanged
        If (varInViewUpdate) Then Exit Sub
        varController.ChangeGroup(cmbGroup.Text)
    End Sub

    Private Sub txtSortering_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSortering.EditValueChanged
        If (varInViewUpdate) Then Exit Sub
        varController.ChangeOrder(txtSortering.EditValue)
    End Sub

    Private Sub CheckEdit1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGebruikAlsFilter.CheckedChanged
        If (varInViewUpdate) Then Exit Sub
        varController.ChangeUseAsFilter(chkGebruikAlsFilter.Checked)
    End Sub

    Private Sub cmbGroepOmschrijving_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroepOmschrijving.EditValueChanged
        If (varInViewUpdate) Then Exit Sub
        ' Uses the selected tab's language ID, in the same way as the per-language name handler.
        varController.WijzigGroep(XtraTabControl1.SelectedTabPage.Tag, cmbGroepOmschrijving.EditValue)
    End Sub

    Private Sub chkOnlyOffline_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnlyOffline.CheckedChanged
        If (varInViewUpdate) Then Exit Sub
        varController.ChanceOnlyOffline(chkOnlyOffline.Checked)
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        If (varInViewUpdate) Then Exit Sub
        varController.ChancePrio(ComboBoxEdit1.SelectedIndex)
    End Sub

    Private Sub chkIsTag_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsTag.CheckedChanged
        If (varInViewUpdate) Then Exit Sub
        varController.ChangeIsTag(chkIsTag.Checked)
    End Sub

    Private Sub chkIsPark_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsPark.CheckedChanged
        If (varInViewUpdate) Then Exit Sub
        varController.ChangeIsPark(chkIsPark.Checked)
    End Sub

    Private Sub cmbKenmerkType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKenmerkType.SelectedIndexChanged
        If (varInViewUpdate) Then Exit Sub
        ' EditValue is one of the FeatureType values added in the constructor.
        varController.ChangeFeatureType(cmbKenmerkType.EditValue)
    End Sub
End Class
