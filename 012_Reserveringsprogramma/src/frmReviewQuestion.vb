''' <summary>
''' Edits one ReviewQuestion in a dialog and sends each user change straight to the controller as it
''' happens. The constructor builds one tab per language from TaalLijstController. UpdateView then
''' copies the question into the editors while _inViewUpdate is True, so the change handlers skip
''' the controller calls that loading would otherwise trigger. A single shared panel holding the
''' title, description and answer editors moves onto whichever tab is selected.
''' SetOmschrijvingActiveTab fills that panel from the question's entry for the tab's language ID.
''' The OK and Cancel buttons only set DialogResult and close.
''' </summary>
Public Class frmReviewQuestion
    Private ReadOnly _controller As Garrofen.ReserveringsProgramma.Controllers.ReviewBeheerController
    Private _question As ReviewQuestion
    ''' <summary>
    ''' Starts True so that change events raised while the constructor builds tabs and fills the
    ''' editors are ignored; it becomes False only after the first UpdateView.
    ''' </summary>
    Private _inViewUpdate As Boolean = True

    Public Sub New(controller As Garrofen.ReserveringsProgramma.Controllers.ReviewBeheerController, question As ReviewQuestion)
        _controller = controller
        InitializeComponent()
        _question = question
        ' The InitializeComponent() call is required for Windows Forms designer support.
        Me.GenerateLandenTabs(Garrofen.ReserveringsProgramma.Controllers.TaalLijstController.InstanceGet().FetchAll())
        UpdateView()
        _inViewUpdate = False
    End Sub

    ''' <summary>
    ''' Copies each question property into its editor; the Finally clears the flag even if an
    ''' assignment throws.
    ''' </summary>
    Private Sub UpdateView()
        _inViewUpdate = True
        Try
            Me.txtNaam.SelectedIndex = Me._question.Type
            ' The type combo can be changed only while the question's ID is 0.
            Me.txtNaam.Enabled = Me._question.ID = 0
            Me.ComboBoxEdit2.SelectedIndex = Me._question.QuestionType
            Me.ToggleSwitch1.EditValue = Me._question.Required
            Me.ToggleSwitch2.EditValue = Me._question.ShowInTotals
            Me.ToggleSwitch3.EditValue = Me._question.ShowInReview
            Me.SpinEdit1.EditValue = _question.ReviewQuestionOrder
            Me.SetQuestionField()
            SetOmschrijvingActiveTab(_question)
        Finally
            _inViewUpdate = False
        End Try
    End Sub

    Private Sub SetAwnserField()
        ' Index 2 is the same question type for which SetOmschrijvingActiveTab loads
        ' QuestionTypeValue.
        If Me.ComboBoxEdit2.SelectedIndex = 2 Then
            Me.txtawnsersvalues.Visible = True
        Else
            Me.txtawnsersvalues.Visible = False
        End If
    End Sub
    Private Sub SetQuestionField()
        ' Type index 0 hides the question-type combo and the answer values and shows the
        ' ShowInTotals toggle; any other type shows the combo and lets SetAwnserField decide the
        ' answer editor.
        If Me.txtNaam.SelectedIndex = 0 Then
            Me.txtawnsersvalues.Visible = False
            Me.ComboBoxEdit2.Visible = False
            Me.LabelControl5.Visible = False
            Me.LabelControl7.Visible = False
            Me.LabelControl3.Visible = True
            Me.ToggleSwitch2.Visible = True
        Else
            Me.ComboBoxEdit2.Visible = True
            Me.LabelControl5.Visible = True
            Me.LabelControl7.Visible = False
            Me.ToggleSwitch2.Visible = False
            Me.LabelControl3.Visible = False
            SetAwnserField()
        End If
    End Sub
    Private Sub GenerateLandenTabs(landen As List(Of Garrofen.Data.Models.Taal))
        Me.tabOmschrijvingen.TabPages.Clear()
        For Each land In landen
            Dim xtrapage As New DevExpress.XtraTab.XtraTabPage With {
                .Text = land.Omschrijving}

            Me.tabOmschrijvingen.TabPages.Add(xtrapage)
            ' The Tag holds the language ID; the text handlers pass it to the controller, and
            ' SetOmschrijvingActiveTab matches it against LanguageID.
            xtrapage.Tag = land.ID
        Next
        ' The panel starts on the tab selected after the pages are added; later moves happen in
        ' SelectedPageChanging.
        Me.tabOmschrijvingen.SelectedTabPage.Controls.Add(PanelOmschrijving)
        PanelOmschrijving.Visible = True
        PanelOmschrijving.Dock = DockStyle.Fill
    End Sub

    Private Sub tabOmschrijvingen_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        If Not Me._controller Is Nothing Then
            SetOmschrijvingActiveTab(_question)
        End If
    End Sub
    Private Sub tabOmschrijvingen_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles tabOmschrijvingen.SelectedPageChanging
        If Not Me._controller Is Nothing Then
            ' The panel moves to the incoming page before it is shown; SelectedPageChanged then
            ' reloads its texts for that language.
            e.Page.Controls.Add(PanelOmschrijving)
            PanelOmschrijving.Visible = True
            PanelOmschrijving.Dock = DockStyle.Fill
        End If
    End Sub

    Private Sub SetOmschrijvingActiveTab(observable As ReviewQuestion)
        If Not observable Is Nothing Then
            If (Not Me.tabOmschrijvingen.SelectedTabPage Is Nothing) AndAlso (Not Me.tabOmschrijvingen.SelectedTabPage.Tag Is Nothing) Then
                Dim id As Integer = CInt(Me.tabOmschrijvingen.SelectedTabPage.Tag)
                For Each taal In observable.ReviewQuestionLanguage
                    If id = taal.LanguageID Then
                        Me.txtVraag.Text = taal.Title
                        Me.txtBeschrijving.Text = taal.Description
                        ' Only type 2 loads QuestionTypeValue; for other types the answer editor
                        ' keeps its current value.
                        If observable.QuestionType = 2 Then
                            Me.txtawnsersvalues.EditValue = taal.QuestionTypeValue
                        End If
                        Exit Sub
                    End If
                Next
                ' No entry exists for this language, so the editors are cleared. These assignments
                ' raise the change handlers, and outside UpdateView those handlers pass the
                ' cleared values to the controller.
                Me.txtVraag.Text = ""
                Me.txtBeschrijving.Text = ""
                Me.txtawnsersvalues.EditValue = ""
            Else
                Me.txtVraag.Text = ""
                Me.txtBeschrijving.Text = ""
                Me.txtawnsersvalues.EditValue = ""
            End If
        End If
    End Sub
    Private Sub txtawnsersvalues_ValidateToken(sender As Object, e As DevExpress.XtraEditors.TokenEditValidateTokenEventArgs) Handles txtawnsersvalues.ValidateToken
        ' Accepts every typed token, so free text can become an answer value.
        e.IsValid = True
    End Sub

    Private Sub txtVraag_TextChanged(sender As Object, e As EventArgs) Handles txtVraag.TextChanged
        If _inViewUpdate = False Then
            ' The selected tab's Tag, the language ID, picks which language entry receives the
            ' title.
            Me._controller.WijzigTitle(Me.tabOmschrijvingen.SelectedTabPage.Tag, Me.txtVraag.Text, Me._question)
        End If
    End Sub

    Private Sub txtBeschrijving_TextChanged(sender As Object, e As EventArgs) Handles txtBeschrijving.TextChanged
        If _inViewUpdate = False Then
            Me._controller.WijzigDescription(Me.tabOmschrijvingen.SelectedTabPage.Tag, Me.txtBeschrijving.Text, Me._question)
        End If
    End Sub

    Private Sub txtawnsersvalues_EditValueChanged(sender As Object, e As EventArgs) Handles txtawnsersvalues.EditValueChanged
        If _inViewUpdate = False Then
            Me._controller.WijzigQuestionTypeValue(Me.tabOmschrijvingen.SelectedTabPage.Tag, Me.txtawnsersvalues.EditValue, Me._question)
        End If
    End Sub

    Private Sub txtNaam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtNaam.SelectedIndexChanged
        If _inViewUpdate = False Then
            ' The controller is updated first, then visibility is recalculated from the new index.
            Me._controller.WijzigType(Me.txtNaam.SelectedIndex, Me._question)
            SetQuestionField()
        End If
    End Sub

    Private Sub ComboBoxEdit2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit2.SelectedIndexChanged
        If _inViewUpdate = False Then
            Me._controller.WijzigQuestionType(Me.ComboBoxEdit2.SelectedIndex, Me._question)
            SetAwnserField()
        End If
    End Sub
    Private Sub ToggleSwitch1_Toggled(sender As Object, e As EventArgs) Handles ToggleSwitch1.Toggled
        If _inViewUpdate = False Then
            Me._controller.WijzigRequired(Me.ToggleSwitch1.EditValue, Me._question)
        End If
    End Sub

    Private Sub ToggleSwitch2_Toggled(sender As Object, e As EventArgs) Handles ToggleSwitch2.Toggled
        If _inViewUpdate = False Then
            Me._controller.WijzigShowInTotals(Me.ToggleSwitch2.EditValue, Me._question)
        End If
    End Sub

    Private Sub ToggleSwitch3_Toggled(sender As Object, e As EventArgs) Handles ToggleSwitch3.Toggled
        If _inViewUpdate = False Then
            Me._controller.WijzigShowInReview(Me.ToggleSwitch3.EditValue, Me._question)
        End If

    End Sub
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        ' Replaces the edited question with a new one from the controller; UpdateView then reloads
        ' every editor from it.
        Me._question = Me._controller.AddQuestion()
        Me.UpdateView()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SpinEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles SpinEdit1.EditValueChanged
        If _inViewUpdate = False Then
            Me._controller.WijzigVolgordenummer(Me.SpinEdit1.EditValue, Me._question)
        End If
    End Sub
End Class
