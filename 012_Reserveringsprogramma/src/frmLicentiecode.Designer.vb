<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLicentiecode
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents lblLicentienaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblLicentiecode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtLicentienaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtLicentiecode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton

    Private Sub InitializeComponent()
        Me.lblLicentienaam = New DevExpress.XtraEditors.LabelControl()
        Me.lblLicentiecode = New DevExpress.XtraEditors.LabelControl()
        Me.txtLicentienaam = New DevExpress.XtraEditors.TextEdit()
        Me.txtLicentiecode = New DevExpress.XtraEditors.TextEdit()
        Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        Me.lblLicentienaam.Location = New System.Drawing.Point(12, 15)
        Me.lblLicentienaam.Text = "Naam"
        Me.lblLicentiecode.Location = New System.Drawing.Point(12, 41)
        Me.lblLicentiecode.Text = My.Resources.UIStrings.Licentiecode
        Me.txtLicentienaam.Location = New System.Drawing.Point(120, 12)
        Me.txtLicentienaam.Size = New System.Drawing.Size(300, 20)
        Me.txtLicentienaam.TabIndex = 0
        Me.txtLicentiecode.Location = New System.Drawing.Point(120, 38)
        Me.txtLicentiecode.Size = New System.Drawing.Size(300, 20)
        Me.txtLicentiecode.TabIndex = 1
        Me.btnOK.Location = New System.Drawing.Point(264, 72)
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(345, 72)
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 3
        Me.btnAnnuleren.Text = "Annuleren"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(434, 107)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLicentienaam, Me.lblLicentiecode, Me.txtLicentienaam, Me.txtLicentiecode, Me.btnOK, Me.btnAnnuleren})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicentiecode"
        Me.Text = "Licentiecode"
        Me.ResumeLayout(False)
    End Sub
End Class
