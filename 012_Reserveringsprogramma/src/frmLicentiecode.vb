Imports DevExpress.XtraEditors
Imports Garrofen.ReserveringsProgramma.Controllers

''' <summary>
''' Entry of the licence: holder name and code. OK keeps them in the settings only when
''' LicentiecodeController accepts the code for that name; a refused code leaves no licence.
''' </summary>
Public Class frmLicentiecode

    Private Sub frmLicentiecode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtLicentienaam.Text = My.Settings.Licentienaam
        txtLicentiecode.Text = My.Settings.Licentiecode
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If LicentiecodeController.Parse(txtLicentiecode.Text, txtLicentienaam.Text) Then
            My.Settings.Licentienaam = txtLicentienaam.Text
            My.Settings.Licentiecode = txtLicentiecode.Text
            My.Settings.Save()
            DialogResult = DialogResult.OK
        Else
            XtraMessageBox.Show(Me, "Deze licentiecode is niet geldig voor deze naam.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
End Class
