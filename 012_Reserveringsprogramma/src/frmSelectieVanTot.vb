''' <summary>
''' Date-range dialog that starts both fields at the current calendar year, shows captions from
''' UIStrings, puts focus on the start field when shown, and closes with OK on confirmation.
''' </summary>
Public Class frmSelectieVanTot
    Public Sub New
        ' Deze aanroep is vereist door de Windows Form Designer.
        InitializeComponent()

        ' Defaults are 1 January to 31 December of the year the clock shows when the form is
        ' built.
        Vanaf.EditValue = New DateTime(Date.Now.Year, 1, 1)
        TotEnMet.EditValue = New DateTime(Date.Now.Year, 12, 31)

        ' Voeg initialisatiecode toe na de aanroep van InitializeComponent().
        btnOk.Text = My.Resources.UIStrings.Ok
        btnCancel.Text = My.Resources.UIStrings.Annuleren
        LabelControl1.Text = My.Resources.UIStrings.Vanaf
        LabelControl2.Text = My.Resources.UIStrings.TotEnMet
        Me.Text = My.Resources.UIStrings.GeefSelectieOp
    End Sub
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        ' DialogResult is set before Close so that a ShowDialog caller receives OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmSelectieVanTot_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Vanaf.Focus()
    End Sub
End Class
