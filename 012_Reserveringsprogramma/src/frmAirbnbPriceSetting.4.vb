Imports Garrofen.Airbnb.Models


Partial Public Class frmAirbnbPriceSetting
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Callers using ShowDialog receive Cancel as the result.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		Me.DialogResult = DialogResult.Cancel
		Me.Close()

    End Sub

End Class
