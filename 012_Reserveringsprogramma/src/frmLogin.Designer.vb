<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLogin
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents lblGebruikersnaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblWachtwoord As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtGebruikersnaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtWachtwoord As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton

    Private Sub InitializeComponent()
        Me.lblGebruikersnaam = New DevExpress.XtraEditors.LabelControl()
        Me.lblWachtwoord = New DevExpress.XtraEditors.LabelControl()
        Me.txtGebruikersnaam = New DevExpress.XtraEditors.TextEdit()
        Me.txtWachtwoord = New DevExpress.XtraEditors.TextEdit()
        Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        Me.lblGebruikersnaam.Location = New System.Drawing.Point(12, 15)
        Me.lblGebruikersnaam.Text = My.Resources.UIStrings.Gebruikersnaam
        Me.lblWachtwoord.Location = New System.Drawing.Point(12, 41)
        Me.lblWachtwoord.Text = My.Resources.UIStrings.Wachtwoord
        Me.txtGebruikersnaam.Location = New System.Drawing.Point(120, 12)
        Me.txtGebruikersnaam.Size = New System.Drawing.Size(200, 20)
        Me.txtGebruikersnaam.TabIndex = 0
        Me.txtWachtwoord.Location = New System.Drawing.Point(120, 38)
        Me.txtWachtwoord.Size = New System.Drawing.Size(200, 20)
        Me.txtWachtwoord.Properties.UseSystemPasswordChar = True
        Me.txtWachtwoord.TabIndex = 1
        Me.btnOK.Location = New System.Drawing.Point(164, 72)
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(245, 72)
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 3
        Me.btnAnnuleren.Text = "Annuleren"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(334, 107)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblGebruikersnaam, Me.lblWachtwoord, Me.txtGebruikersnaam, Me.txtWachtwoord, Me.btnOK, Me.btnAnnuleren})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.Text = "Inloggen"
        Me.ResumeLayout(False)
    End Sub
End Class
