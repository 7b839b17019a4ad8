' Modal text-input dialog, reached only through the shared ShowInputBox, which sets the caption
' and prompt and returns both the DialogResult and the entered text.
Imports DevExpress.XtraEditors

Public Class frmInputMemo

    ''' <summary>
    ''' Private, so callers must go through ShowInputBox.
    ''' </summary>
    Private Sub New()

        ' Dit aanroep is vereist door de ontwerper.
        InitializeComponent()

        ' Voeg eventuele initialisaties na de InitializeComponent() aanroep toe.
        btnCancel.Text = My.Resources.UIStrings.Annuleren
        btnOk.Text = My.Resources.UIStrings.Ok
        Me.Text = My.Resources.UIStrings.GeefWaardeIn
    End Sub
    Public Shared Function ShowInputBox(caption As String, message As String, ByRef result As String) As DialogResult
        Using box As New frmInputMemo()
            box.StartPosition = FormStartPosition.CenterParent
            ' Overrides the localized default title set in the constructor.
            box.Text = caption
            box.LabelControl2.Text = message

            Dim dResult As DialogResult = box.ShowDialog()
            ' Read even on cancel, and before Using disposes the form, so callers must check the
            ' returned DialogResult.
            result = box.TextEdit1.EditValue
            Return dResult
        End Using
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmInputbox_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Done in Shown because focus set before the form is visible would not stick.
        TextEdit1.Focus()
    End Sub
End Class
