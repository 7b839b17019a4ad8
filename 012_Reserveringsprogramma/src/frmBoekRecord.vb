''' <summary>
''' Dialog for editing a Boekingstabel record passed to the constructor, which fills the editors
''' from it and sets localized captions. OK converts the editor values, writes them into the held
''' record and closes with DialogResult.OK. Cancel closes with DialogResult.Cancel. The caller reads
''' the record through Prijs once the dialog has closed.
''' </summary>
Public Class frmBoekRecord
    Private _prijs As Garrofen.Data.Models.Boekingstabel

    Sub New(prijs As Garrofen.Data.Models.Boekingstabel)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _prijs = prijs

        chkUitschakelen.Checked = prijs.Uitgeschakeld
        txtPrijs.EditValue = prijs.PrijsWaarde
        txtMinimumNachten.EditValue = prijs.MinimumAantalNachten
        txtMaxAantalNachten.EditValue = prijs.MaxStay

        Me.Text = My.Resources.UIStrings.PrijsAanpassen
        lblPrijs.Text = My.Resources.UIStrings.Prijs1
        lblMinAantalNachten.Text = My.Resources.UIStrings.MinimumAantalNachten
        chkUitschakelen.Text = My.Resources.UIStrings.Uitgeschakeld
        btnOk.Text = My.Resources.UIStrings.Ok
        btnAnnuleren.Text = My.Resources.UIStrings.Annuleren

    End Sub

    Public ReadOnly Property Prijs As Garrofen.Data.Models.Boekingstabel
        Get
            Return _prijs
        End Get
    End Property

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        DialogResult = DialogResult.OK

        _prijs.MinimumAantalNachten = CInt(txtMinimumNachten.EditValue)
        _prijs.MaxStay = CInt(txtMaxAantalNachten.EditValue)
        _prijs.PrijsWaarde = CDec(txtPrijs.EditValue)
        _prijs.Uitgeschakeld = chkUitschakelen.Checked

        Me.Close()
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        ' Nothing is written to _prijs on this path, so Prijs still returns the values it held
        ' when the dialog opened.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
