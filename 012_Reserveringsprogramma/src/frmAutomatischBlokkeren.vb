''' <summary>
''' Dialog whose OK and Cancel buttons set the matching DialogResult and close it, so the caller can
''' read the user's choice after ShowDialog.
''' </summary>
Public Class frmAutomatischBlokkeren
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "BUTTON CLICKS"
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAnnuleren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuleren.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region


End Class
