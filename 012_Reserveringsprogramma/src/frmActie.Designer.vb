<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmActie
    Inherits BaseForm

    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl

    Private Sub InitializeComponent()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.SuspendLayout()
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Name = "PanelControl1"
        Me.ClientSize = New System.Drawing.Size(984, 627)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.SetChildIndex(Me.PanelControl1, 0)
        Me.Name = "frmActie"
        Me.Text = "Actie"
        Me.ResumeLayout(False)
    End Sub
End Class
