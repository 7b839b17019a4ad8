' Dialog for editing a filter string against a model object, closing with OK or Cancel and
' exposing the edited string through Expression. A third button opens the free-text expression
' editor on the same model.
Imports DevExpress.XtraEditors

Public Class FilterEditor

    Public Sub New(model As Object, expression As String)
        InitializeComponent()
        FilterEditorControl1.SourceControl = model
        FilterEditorControl1.FilterString = expression
    End Sub

    Public ReadOnly Property Expression As String
        Get
            Return FilterEditorControl1.FilterString
        End Get
    End Property

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Using editor As New ExpressionEditor(FilterEditorControl1.SourceControl, FilterEditorControl1.FilterString)
            ' The result replaces the filter only on OK, so cancelling the expression editor
            ' leaves the current filter untouched.
            If editor.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then FilterEditorControl1.FilterString = editor.Expression
        End Using
    End Sub
End Class
