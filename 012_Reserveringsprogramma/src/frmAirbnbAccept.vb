' Dialog that closes with Yes on accept, No on decline and Cancel on cancel, so the caller acts on
' the returned DialogResult; decline is refused while either text box is blank.
Imports DevExpress.XtraEditors

Public Class frmAirbnbAccept

    Private Sub btnInstellen_Click(sender As Object, e As EventArgs) Handles btnDecline.Click
        ' Whitespace-only text counts as blank, and the early exit keeps the form open with no
        ' DialogResult set.
        If String.IsNullOrWhiteSpace(txtReason.Text) OrElse
            String.IsNullOrWhiteSpace(txtMessageGuest.Text) Then
            XtraMessageBox.Show(
                Me,
                "Required to give a reason when declining a reservation")
            Exit Sub
        End If

        DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        DialogResult = DialogResult.Yes
        Me.Close()
    End Sub
End Class
