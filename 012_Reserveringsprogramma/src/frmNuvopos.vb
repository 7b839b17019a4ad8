''' <summary>
''' Settings of the scheduled Nuvopos export: on or off, at a fixed time of day or every so many
''' minutes. Shows the stored settings; frmMain stores the choices when the dialog ends with OK.
''' </summary>
Public Class frmNuvopos
    Public Sub New()
        InitializeComponent()
        btnOk.Text = My.Resources.UIStrings.Ok
        btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
        chkICYExporteren.Checked = My.Settings.NuvoposExporteren
        txtTijd.EditValue = Date.MinValue.AddTicks(My.Settings.NuvoposTijd)
        cmbTijdstip.SelectedIndex = If(My.Settings.NuvoposVasteTijd, 0, 1)
        txtElkeMinuten.EditValue = My.Settings.NuvoposPerxMinuten
    End Sub

    Private Sub cmbTijdstip_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTijdstip.SelectedIndexChanged
        txtTijd.Enabled = cmbTijdstip.SelectedIndex = 0
        txtElkeMinuten.Enabled = cmbTijdstip.SelectedIndex <> 0
    End Sub
End Class
