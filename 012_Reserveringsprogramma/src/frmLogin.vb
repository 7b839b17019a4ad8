Imports DevExpress.XtraEditors
Imports Garrofen.ReserveringsProgramma.Controllers

''' <summary>
''' Sign-in of a user of the opened database: OK closes the dialog only when
''' GebruikerBeheerController accepts the name and password; Annuleren closes it unsigned.
''' </summary>
Public Class frmLogin

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If GebruikerBeheerController.SetLogin(txtGebruikersnaam.Text, txtWachtwoord.Text) Then
            DialogResult = DialogResult.OK
        Else
            XtraMessageBox.Show(Me, "Onbekende gebruikersnaam of onjuist wachtwoord.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtWachtwoord.Focus()
        End If
    End Sub
End Class
