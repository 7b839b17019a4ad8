''' <summary>
''' Confirmation dialog for adding an attachment. It shows the chosen file path, proposes the file
''' name and the current time as name and date, and closes with OK or Cancel so the caller can read
''' the entered values.
''' </summary>
Public Class frmBijlageToevoegen

    Public Sub New(filename As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblFilename.Text = filename
        ' Path.GetFileName drops the folder, so C:\docs\a.pdf proposes a.pdf.
        txtNaam.Text = IO.Path.GetFileName(filename)
        txtDatum.EditValue = DateTime.Now
        lblNaam.Text = My.Resources.UIStrings.Naam1
        lblDatum.Text = My.Resources.UIStrings.Datum1
        btnToevoegen.Text = Garrofen.Dto.Resources.ResourceStrings.Add
        btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
        Text = My.Resources.UIStrings.BijlageToevoegen
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnToevoegen_Click(sender As Object, e As EventArgs) Handles btnToevoegen.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmBijlageToevoegen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
