' Gives a DevExpress ribbon form for editing one review and its questions, while a
' ReviewBeheerController holds the record and does the reading, saving, navigation and deletion.
' The form registers as an observer of the controller, so each change to the current Review comes
' back through UpdateView, which refreshes the title and the cached id. Every action that leaves
' the current record first goes through DoorgaanNaOpslaan, which lets the user save, discard or
' cancel. The question buttons are built in OnCreateControl, and selection events from the
' embedded usrReviewEditor are ignored until that has run.
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Public Class frmReview
    Implements IObserver(Of Review, ViewUpdateArgs)

    ''' <summary>
    ''' Embedded editor that shares this form's controller. It is declared WithEvents so that
    ''' QuestionRowChanged can drive the enabled state of the question buttons.
    ''' </summary>
    Private WithEvents varControl As usrReviewEditor
    ''' <summary>
    ''' Id of the record on screen. It is updated after a successful save and on every observer
    ''' notification.
    ''' </summary>
    Private varId As Integer

    Dim _controller As ReviewBeheerController
    ''' <summary>
    ''' Stays False until OnCreateControl has created the question buttons, so row-change events
    ''' that arrive earlier do not touch buttons that are still Nothing.
    ''' </summary>
    Dim Initialized As Boolean

    ''' <summary>
    ''' Each of the three rights keys is returned as a fixed string through an override of the base
    ''' form's property.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Reviews_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Reviews"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Reviews_Delete"
        End Get
    End Property

    Public Sub New()
        InitializeComponent()

        ' The form is added as an observer before the editor is built. Both then work on the same
        ' controller instance, so edits made in the editor are reflected in the form title.
        _controller = New ReviewBeheerController()
        _controller.AddObserver(Me)
        varControl = New usrReviewEditor(_controller)
        varControl.Dock = DockStyle.Fill
        frmAccommodatie_Fill_Panel.Controls.Add(varControl)

        ' Restores the size, position and maximized state from the same settings that
        ' frm_FormClosing writes back.
        UIHelper.PositionForm(Me, My.Settings.frmAccLeft, My.Settings.frmAccTop, My.Settings.frmAccWidth, My.Settings.frmAccHeight, My.Settings.frmAccMaximized)
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()


        ' The Vragen ribbon group and its three buttons are created in code here and not in the
        ' designer, then attached to pageHome.
        Me.grpQuestions = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnVraagToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVraagVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVraagWijzigen = New DevExpress.XtraBars.BarButtonItem()
        Me.grpQuestions.ItemLinks.Add(Me.btnVraagToevoegen)
        Me.grpQuestions.ItemLinks.Add(Me.btnVraagWijzigen)
        Me.grpQuestions.ItemLinks.Add(Me.btnVraagVerwijderen)
        Me.grpQuestions.ShowCaptionButton = False
        Me.grpQuestions.Name = "grpQuestions"
        Me.grpQuestions.Text = "Vragen"
        '
        'btnVraagToevoegen
        '
        Me.btnVraagToevoegen.Caption = "Vraag toevoegen"
        Me.btnVraagToevoegen.Id = 8
        Me.btnVraagToevoegen.Name = "btnVraagToevoegen"
        Me.btnVraagToevoegen.ImageOptions.SvgImage = My.Resources.svgImages.add
        Me.btnVraagToevoegen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnVraagVerwijderen
        '
        Me.btnVraagVerwijderen.Caption = "Vraag verwijderen"
        Me.btnVraagVerwijderen.Id = 9
        Me.btnVraagVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        Me.btnVraagVerwijderen.Name = "btnVraagVerwijderen"
        Me.btnVraagVerwijderen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnVraagWijzigen
        '
        Me.btnVraagWijzigen.Caption = "Vraag wijzigen"
        Me.btnVraagWijzigen.ImageOptions.SvgImage = My.Resources.svgImages.edit
        Me.btnVraagWijzigen.Id = 10
        Me.btnVraagWijzigen.Name = "btnVraagWijzigen"
        Me.btnVraagWijzigen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'ribbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnVraagToevoegen, Me.btnVraagVerwijderen, Me.btnVraagWijzigen})
        Me.RibbonControl1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        ' MaxItemId is kept above the largest button Id used here (10), so the ribbon hands out
        ' unused ids to any items added later.
        Me.RibbonControl1.MaxItemId = 11
        Me.pageHome.Groups.Add(Me.grpQuestions)

        ' Change and delete start disabled until a question row is selected, and
        ' QuestionRowChanged enables them.
        btnVraagWijzigen.Enabled = False
        btnVraagVerwijderen.Enabled = False

        ' Set last, after the buttons exist, so that varControl_QuestionRowChanged may now use
        ' them.
        Initialized = True
    End Sub

    Public ReadOnly Property Id As Long
        Get
            Return varId
        End Get
    End Property

    ''' <summary>
    ''' A read failure is only reported to the user, and the form stays open with whatever the
    ''' controller holds.
    ''' </summary>
    Public Sub Read(id As Integer)
        Try
            _controller.Read(id)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), My.Resources.UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' When the controller refuses a new record because of MaxAantalAccommodatiesOverschreden, the
    ''' form closes and rethrows the exception, so the caller decides how to report it.
    ''' </summary>
    Public Sub Create()
        Try
            _controller.Create()
        Catch ex As MaxAantalAccommodatiesOverschreden
            Me.Close()
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Saves through the controller and copies the resulting ID into varId. It returns False on any
    ''' failure, so a navigation step waiting on DoorgaanNaOpslaan is stopped and the user's edits
    ''' stay on screen.
    ''' </summary>
    Private Function Opslaan() As Boolean

        Try

            _controller.Update()
            varId = _controller.Review.ID
            Return True
        Catch ex As AccommodatieNaamNotSetException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.NaamIsNietIngevuldDitVeldIsVerplicht, My.Resources.UIStrings.NaamIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As System.Data.Entity.Infrastructure.DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, My.Resources.UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The navigation handlers share one pattern: settle unsaved changes, then move the controller.
    ''' A limit exception closes the form, and any other exception is shown as a message.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            _controller.GotoFirst()
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as OnItemFirst, moving to the previous record.
    ''' </summary>
    Protected Overrides Sub OnItemPrev()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            _controller.GotoPrev()
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as OnItemFirst, moving to the next record.
    ''' </summary>
    Protected Overrides Sub OnItemNext()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            _controller.GotoNext()
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as OnItemFirst, moving to the last record.
    ''' </summary>
    Protected Overrides Sub OnItemLast()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            _controller.GotoLast()
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' A copy is made only after pending changes are settled, so the copy starts from the saved or
    ''' discarded state the user chose.
    ''' </summary>
    Protected Overrides Sub OnItemCopy()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            _controller.CopyReview()
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Returns whether the caller may go on. With no pending changes it returns True at once. Yes
    ''' returns the outcome of Opslaan, so a failed save gives False. No discards the changes and
    ''' returns True. Cancel, the default third button, returns False.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If _controller.NeedsSave() Then
            Dim result = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If result = DialogResult.Yes Then
                Return Opslaan()
            ElseIf result = DialogResult.No Then
                Return True
            Else
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' A MaxAantalAccommodatiesOverschreden rethrown by Create is handled here: the message is
    ''' shown and Close is called.
    ''' </summary>
    Protected Overrides Sub OnItemNieuw()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            Create()
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the base form trigger a save and read the outcome as a Boolean.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            Return Opslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    Protected Overrides Sub OnItemAnnuleren()
        Try
            ' A review whose ID is still 0, or one with no pending changes, closes the form. Only
            ' a stored review with edits is reverted through the controller, and the form stays
            ' open.
            If _controller.Review.ID = 0 Then
                Me.Close()
            ElseIf Not _controller.NeedsSave() Then
                Me.Close()
            Else
                _controller.Cancel()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        ' The default button is No. The form closes only after Delete succeeds.
        If XtraMessageBox.Show(Me, "Weet u zeker dat u dit Review wilt verwijderen?", "Review verwijderen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                _controller.Delete()
                Me.Close()
            Catch ex1 As System.Data.SqlClient.SqlException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.AccommodatieInGebruik, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Called by the controller whenever the observed Review changes. For a review named Zomer with
    ''' pending edits the title becomes "Review Zomer * ".
    ''' </summary>
    Public Sub UpdateView(observable As Review, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Review, ViewUpdateArgs).UpdateView
        Me.Text = $"Review {observable.Name}{If(_controller.NeedsSave(), " * ", "")}"
        ' Keeps varId in step with the record after navigation, not only after a save.
        varId = observable.ID
    End Sub

    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The Review is checked for Nothing before NeedsSave is asked. Answering No, the default,
        ' cancels the close and skips everything below, including saving the window placement.
        If _controller.Review IsNot Nothing AndAlso _controller.NeedsSave Then
            If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
                Return
            End If
        End If

        My.Settings.frmAccLeft = Me.Left
        My.Settings.frmAccTop = Me.Top
        My.Settings.frmAccWidth = Me.Width
        My.Settings.frmAccHeight = Me.Height
        ' The flag is stored separately from the bounds, so the next PositionForm call can reopen
        ' the form maximized.
        My.Settings.frmAccMaximized = Me.WindowState = FormWindowState.Maximized

        ' Disposes the editor and unregisters the observer, so the controller stops sending
        ' UpdateView calls to a closing form.
        varControl.Dispose()
        _controller?.RemoveObserver(Me)
    End Sub

    Private Sub btnVraagToevoegen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVraagToevoegen.ItemClick
        ' The question is added to the review before the dialog opens. If the dialog is cancelled,
        ' RemoveQuestion takes it out again, leaving the review as it was.
        Dim newQuestion = _controller.AddQuestion()
        Using frm = New frmReviewQuestion(_controller, newQuestion)
            frm.StartPosition = FormStartPosition.CenterParent
            If frm.ShowDialog(Me) = DialogResult.Cancel Then
                _controller.RemoveQuestion(newQuestion)
            End If
            ' The grid is refreshed whatever the dialog result, so an added or removed question
            ' shows at once.
            varControl.UpdateView(_controller.Review, New ViewUpdateArgs(True))
        End Using
    End Sub

    Private Sub btnVraagWijzigen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVraagWijzigen.ItemClick
        ' With several rows selected, only the first is used. Without a selection, nothing
        ' happens.
        If Not varControl.GridViewQuestions.GetSelectedRows.Any Then Return
        Dim selectedQuestion = DirectCast(varControl.GridViewQuestions.GetRow(varControl.GridViewQuestions.GetSelectedRows.FirstOrDefault), ReviewQuestion)

        ' The dialog gets the row's own ReviewQuestion object, and the grid is redrawn after the
        ' dialog closes whatever its result.
        Using frm = New frmReviewQuestion(_controller, selectedQuestion)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
            varControl.UpdateView(_controller.Review, New ViewUpdateArgs(True))
        End Using
    End Sub

    Private Sub varControl_QuestionRowChanged(ByVal sender As Object, ByVal e As EventArgs) Handles varControl.QuestionRowChanged
        ' Events raised while the editor is loading, before OnCreateControl, are dropped here.
        If Not Initialized Then Return
        If Not varControl.GridViewQuestions.GetSelectedRows.Any Then Return
        Dim selectedQuestion As ReviewQuestion = DirectCast(varControl.GridViewQuestions.GetRow(varControl.GridViewQuestions.GetSelectedRows.FirstOrDefault), ReviewQuestion)
        ' A selected handle whose GetRow returns Nothing disables both buttons, the same as having
        ' no selection.
        If selectedQuestion IsNot Nothing Then
            btnVraagWijzigen.Enabled = True
            btnVraagVerwijderen.Enabled = True
        Else
            btnVraagWijzigen.Enabled = False
            btnVraagVerwijderen.Enabled = False
        End If

    End Sub

    Private Sub btnVraagVerwijderen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVraagVerwijderen.ItemClick

        ' The first selected question is removed at once, without a confirmation dialog, and the
        ' grid is refreshed.
        If Not varControl.GridViewQuestions.GetSelectedRows.Any Then Return
        Dim vraag = DirectCast(varControl.GridViewQuestions.GetRow(varControl.GridViewQuestions.GetSelectedRows.FirstOrDefault), ReviewQuestion)
        _controller.RemoveQuestion(vraag)
        varControl.UpdateView(_controller.Review, New ViewUpdateArgs(True))

    End Sub

    ''' <summary>
    ''' Flag required by IObserver and held as a plain auto property; nothing in this form reads or
    ''' sets it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Review, ViewUpdateArgs).DisableNotify

End Class
