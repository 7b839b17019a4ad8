<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class WaitForm1
    Inherits DevExpress.XtraWaitForm.WaitForm

    Private Sub InitializeComponent()
        Me.ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.SuspendLayout()
        Me.ProgressPanel1.Caption = "Even geduld"
        Me.ProgressPanel1.Description = "Bezig met laden..."
        Me.ProgressPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressPanel1.Name = "ProgressPanel1"
        Me.ClientSize = New System.Drawing.Size(246, 73)
        Me.Controls.Add(Me.ProgressPanel1)
        Me.Name = "WaitForm1"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents ProgressPanel1 As DevExpress.XtraWaitForm.ProgressPanel
End Class
