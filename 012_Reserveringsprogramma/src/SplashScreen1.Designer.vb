<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SplashScreen1
    Inherits DevExpress.XtraSplashScreen.SplashScreen

    Private Sub InitializeComponent()
        Me.lblTitel = New DevExpress.XtraEditors.LabelControl()
        Me.lblVersie = New DevExpress.XtraEditors.LabelControl()
        Me.SuspendLayout()
        Me.lblTitel.Location = New System.Drawing.Point(24, 24)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.AutoSize = True
        Me.lblVersie.Location = New System.Drawing.Point(24, 56)
        Me.lblVersie.Name = "lblVersie"
        Me.lblVersie.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(360, 96)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.lblVersie)
        Me.Name = "SplashScreen1"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTitel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblVersie As DevExpress.XtraEditors.LabelControl
End Class
