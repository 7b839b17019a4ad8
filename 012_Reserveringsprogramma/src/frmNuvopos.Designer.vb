<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmNuvopos
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub InitializeComponent()
        Me.chkICYExporteren = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbTijdstip = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtTijd = New DevExpress.XtraEditors.TimeEdit()
        Me.txtElkeMinuten = New DevExpress.XtraEditors.SpinEdit()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        Me.chkICYExporteren.Location = New System.Drawing.Point(12, 12)
        Me.chkICYExporteren.Name = "chkICYExporteren"
        Me.chkICYExporteren.Text = "Exporteren naar Nuvopos"
        Me.chkICYExporteren.Size = New System.Drawing.Size(260, 20)
        Me.cmbTijdstip.Location = New System.Drawing.Point(12, 44)
        Me.cmbTijdstip.Name = "cmbTijdstip"
        Me.cmbTijdstip.Properties.Items.AddRange(New Object() {"Vaste tijd", "Elke x minuten"})
        Me.cmbTijdstip.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbTijdstip.Size = New System.Drawing.Size(130, 20)
        Me.txtTijd.Location = New System.Drawing.Point(150, 44)
        Me.txtTijd.Name = "txtTijd"
        Me.txtTijd.Size = New System.Drawing.Size(122, 20)
        Me.txtElkeMinuten.Location = New System.Drawing.Point(150, 70)
        Me.txtElkeMinuten.Name = "txtElkeMinuten"
        Me.txtElkeMinuten.Size = New System.Drawing.Size(122, 20)
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(116, 104)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(197, 104)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(284, 139)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkICYExporteren, Me.cmbTijdstip, Me.txtTijd, Me.txtElkeMinuten, Me.btnOk, Me.btnAnnuleren})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmNuvopos"
        Me.Text = "Nuvopos"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents chkICYExporteren As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmbTijdstip As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtTijd As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents txtElkeMinuten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
End Class
