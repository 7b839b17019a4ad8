' A user control that edits one LayoutBrief: its name, type, the layouts it is sent with and an
' online-acceptance flag, plus a subject, RTF body and mail template for each language. It
' observes a LayoutBriefBeheerController. The controller pushes state in through UpdateView, and
' the change handlers send user edits back through the controller's Wijzig methods. The
' varInViewUpdate flag stops those handlers from echoing values that the view itself is writing.
' The per-language fields live in one shared panel that is moved into whichever language tab is
' selected, and each tab's Tag holds that language's ID so handlers know which language an edit
' belongs to.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Unity

Public Class usrLayoutBriefEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of LayoutBrief, ViewUpdateArgs)

    Private varController As LayoutBriefBeheerController
    ''' <summary>
    ''' Starts True so that events raised during InitializeComponent are not forwarded. The
    ''' parameterless constructor clears it at its end, and the controller constructor sets it again
    ''' while it builds tabs.
    ''' </summary>
    Private varInViewUpdate As Boolean = True
    Private varIsReadOnly As Boolean

    Private _MandrillController As Garrofen.Business.Interfaces.IMandrillController

    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            ' Only a True value changes the controls. Setting False afterwards leaves every editor
            ' read-only or disabled.
            varIsReadOnly = value
            If value Then
                SetReadOnly(Me)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Recursive walk over the control tree. Editors become read-only, the Gantt viewer uses its
    ''' own flag and grids are disabled. Other containers are walked first and then disabled
    ''' themselves, and leaf controls are simply disabled. The last three lines run on every
    ''' recursive call, not only the outermost one.
    ''' </summary>
    Private Sub SetReadOnly(ByVal control As Control)
        If TypeOf control Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf control Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf control Is GridControl Then
            control.Enabled = False
        Else
            If control.Controls.Count > 0 Then
                For Each childcontrol As Control In control.Controls
                    SetReadOnly(childcontrol)
                Next
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
        txtEmailBericht.ReadOnly = True
        txtOnderwerp.ReadOnly = True
        cmbMandrillTemplate.ReadOnly = True
    End Sub

#Region "New"

    Public Sub New()

        ' This call is required by the (Component Designer/Windows Forms Designer).
        InitializeComponent()

        XtraTabPage5.Text = My.Resources.UIStrings.Nederland

        LabelNaam.Text = My.Resources.UIStrings.Naam
        lblMeesturenBijLayout.Text = My.Resources.UIStrings.MeesturenBijLayout
        lblType.Text = My.Resources.UIStrings.Type

        ' The layout list is fetched once, here; the lookup shows Naam and stores ID.
        cmbMeesturenBijLayout.Properties.DataSource = ReserveringLayoutLijstController.InstanceGet().FetchAll()

        cmbMeesturenBijLayout.Properties.DisplayMember = "Naam"
        cmbMeesturenBijLayout.Properties.ValueMember = "ID"
        LabelControl1.Text = Garrofen.Dto.Resources.ResourceStrings.Subject


        ' The selected index of this list is used directly as the brief type, in WijzigType and in
        ' the cast in OpenEditor. Index 0 is WithReservation and index 1 is WithGuest, so this
        ' order must not change.
        TextEdit1.Properties.Items.AddRange(New Object() {Garrofen.Dto.Resources.ResourceStrings.WithReservation, Garrofen.Dto.Resources.ResourceStrings.WithGuest})
        varInViewUpdate = False

        _MandrillController = Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IMandrillController)()
    End Sub

    Public Sub New(ByVal controller As LayoutBriefBeheerController)
        Me.New()

        ' Set again because the chained parameterless constructor has just cleared it.
        varInViewUpdate = True

        varController = controller

        ' varController is assigned before the tabs are generated. Adding tabs can fire
        ' SelectedPageChanged, and that handler reads varController.LayoutBrief.
        varController.AddObserver(Me)

        GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll)

        ' The template picker is shown and filled only when a transactional mail key is
        ' configured.
        If Not String.IsNullOrWhiteSpace(OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.MailChimpTransactionalKey) Then
            lblMandrillTemplate.Visible = True
            cmbMandrillTemplate.Visible = True
            InitTemplates()
        Else
            lblMandrillTemplate.Visible = False
            cmbMandrillTemplate.Visible = False
        End If

        varInViewUpdate = False
    End Sub

    ''' <summary>
    ''' Moves the shared OmschrijvingPanel onto the newly selected page and reloads that language's
    ''' fields. It exits when no page is selected, as happens after TabPages.Clear.
    ''' </summary>
    Private Sub tabOmschrijvingen_ActiveTabChanged(sender As Object, e As TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        If tabOmschrijvingen.SelectedTabPage Is Nothing Then Exit Sub
        OmschrijvingPanel.Dock = DockStyle.Fill
        tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingPanel)
        SetOmschrijvingActiveTab(varController.LayoutBrief)
    End Sub

    Private Sub GenerateLandenTabs(ByVal landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()
        For Each taal As Taal In landen
            ' The language ID is stored as a string, and every reader converts it back with CInt.
            tabOmschrijvingen.TabPages.Add(taal.Omschrijving).Tag = CStr(taal.ID)
        Next
    End Sub

    ''' <summary>
    ''' Finds the first LayoutBriefTaal whose TaalID matches the active tab. For example, a tab
    ''' whose Tag is "2" loads the body, subject and template of the entry with TaalID 2. If no
    ''' entry matches, all three fields are cleared. BeginUpdate and EndUpdate group the RTF load
    ''' into one update.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(ByVal observable As LayoutBrief)

        If observable Is Nothing Then Exit Sub

        Dim activeID = CInt(tabOmschrijvingen.SelectedTabPage.Tag)

        For Each taal As LayoutBriefTaal In observable.LayoutBriefTalen

            If activeID = taal.TaalID Then
                txtEmailBericht.BeginUpdate()
                txtEmailBericht.RtfText = taal.Brief
                txtOnderwerp.Text = taal.Onderwerp
                cmbMandrillTemplate.Text = taal.MailTemplate
                txtEmailBericht.EndUpdate()
                Exit Sub
            End If

        Next

        txtEmailBericht.BeginUpdate()
        txtEmailBericht.RtfText = ""
        txtOnderwerp.Text = ""
        cmbMandrillTemplate.Text = ""
        txtEmailBericht.EndUpdate()

    End Sub

#End Region

    Public Property DisableNotify As Boolean Implements IObserver(Of LayoutBrief, ViewUpdateArgs).DisableNotify

    Private Sub txtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigNaam(CStr(txtNaam.EditValue))
    End Sub

    Private Sub txtEmailBericht_RtfTextChanged(sender As Object, e As System.EventArgs) Handles txtEmailBericht.ContentChanged
        If varInViewUpdate Then Exit Sub
        ' Forwards the body only when the rich editor reports its document as modified.
        If txtEmailBericht.Modified = False Then Exit Sub
        Dim activeID = CInt(tabOmschrijvingen.SelectedTabPage.Tag)
        varController.WijzigBrief(activeID, txtEmailBericht.RtfText)
    End Sub

    ''' <summary>
    ''' The language ID is captured before the modal dialog opens. After the dialog closes, the
    ''' designer's RtfTekst is written back for that language however the dialog was closed.
    ''' </summary>
    Public Sub OpenEditor()
        Dim activeID = CInt(tabOmschrijvingen.SelectedTabPage.Tag)
        Using editor As BriefReserveringDesigner = New BriefReserveringDesigner(CType(TextEdit1.SelectedIndex, BriefType), txtEmailBericht.RtfText)
            editor.StartPosition = FormStartPosition.CenterParent
            editor.ShowDialog(Me)

            varController.WijzigBrief(activeID, editor.RtfTekst)
        End Using
    End Sub

    Public Sub OpenSnapEditor()

    End Sub

    Private Sub TextEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TextEdit1.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigType(TextEdit1.SelectedIndex)
    End Sub

    Private Sub cmbMeesturenBijLayout_EditValueChanged(sender As Object, e As EventArgs) Handles cmbMeesturenBijLayout.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' A selection is passed as a string, and an empty selection passes Nothing to clear the
        ' link.
        If cmbMeesturenBijLayout.EditValue IsNot Nothing Then
            varController.WijzigMeesturenBijLayout(CStr(cmbMeesturenBijLayout.EditValue))
        Else
            varController.WijzigMeesturenBijLayout(Nothing)
        End If
    End Sub

    Private Sub cmbMandrillTemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMandrillTemplate.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        Dim activeID = CInt(tabOmschrijvingen.SelectedTabPage.Tag)
        varController.WijzigTemplate(activeID, cmbMandrillTemplate.Text)
    End Sub

    Private Sub txtOnderwerp_EditValueChanged(sender As Object, e As EventArgs) Handles txtOnderwerp.EditValueChanged
        If varInViewUpdate Then Exit Sub
        Dim activeID = CInt(tabOmschrijvingen.SelectedTabPage.Tag)
        varController.WijzigOnderwerp(activeID, txtOnderwerp.Text)
    End Sub

    Private Sub chkUseForOnlineAcceptanceTerms_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseForOnlineAcceptanceTerms.CheckedChanged
        If varInViewUpdate Then Exit Sub
        varController.ChangeUseForOnlineAcceptanceTerms(chkUseForOnlineAcceptanceTerms.Checked)
    End Sub

#Region "Layout"

    ''' <summary>
    ''' Async Sub, so the caller does not wait for it. varInFillTemplates blocks a second run while
    ''' the first is still awaiting ListTemplates. The item check means the list is only ever filled
    ''' once. On an error the list is left as far as it got, and Finally clears the guard on every
    ''' exit, including the early Exit Sub.
    ''' </summary>
    Private Async Sub InitTemplates()

        If varInFillTemplates Then Exit Sub
        Try
            varInFillTemplates = True
            If Me.cmbMandrillTemplate.Properties.Items.Count > 0 Then Exit Sub
            For Each template In Await _MandrillController.ListTemplates()
                Me.cmbMandrillTemplate.Properties.Items.Add(template)
            Next
        Catch ex As Exception
            'Swallow error
        Finally
            varInFillTemplates = False
        End Try

    End Sub
    Private varInFillTemplates As Boolean
    ''' <summary>
    ''' Writes the observable into the controls while varInViewUpdate is True. Because Finally runs
    ''' only after the awaited render completes, user edits made during rendering are not forwarded.
    ''' </summary>
    Public Async Sub UpdateView(observable As LayoutBrief, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of LayoutBrief, ViewUpdateArgs).UpdateView
        varInViewUpdate = True
        Try
            txtNaam.EditValue = observable.Naam
            TextEdit1.SelectedIndex = observable.Type
            cmbMeesturenBijLayout.EditValue = observable.MeesturenBijLayoutIDs
            cmbMeesturenBijLayout.RefreshEditValue()
            chkUseForOnlineAcceptanceTerms.Checked = observable.UseForOnlineAcceptanceTerms

            SetOmschrijvingActiveTab(observable)
            ' When Type is 1 the template picker is hidden and its text is cleared. That empty
            ' text then selects the RTF editor below.
            If observable.Type = 1 Then
                cmbMandrillTemplate.Visible = False
                cmbMandrillTemplate.Text = ""
            Else
                cmbMandrillTemplate.Visible = True
            End If
            ' An empty template name shows the RTF body. A named template is rendered as HTML in
            ' the browser instead of the RTF editor.
            If String.IsNullOrWhiteSpace(cmbMandrillTemplate.Text) Then
                WebBrowser1.Visible = False
                txtEmailBericht.Visible = True
            Else
                ' In read-only mode it returns before loading templates or rendering, so the
                ' visibility set by earlier calls stays as it was.
                If IsReadOnly = True Then Exit Sub
                InitTemplates()
                WebBrowser1.Visible = True
                txtEmailBericht.Visible = False
                Dim brw = WebBrowser1
                ' Renders the template named by the combo's EditValue, passing Nothing as the
                ' second argument, and shows the returned text as the browser's document.
                brw.DocumentText = Await _MandrillController.RenderTemplate(CStr(cmbMandrillTemplate.EditValue), Nothing)
            End If
        Catch ex As Exception
            'Do nothing, they've probably not connected yet
        Finally
            varInViewUpdate = False
        End Try
    End Sub

#End Region

End Class
