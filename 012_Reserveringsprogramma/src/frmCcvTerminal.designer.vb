<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCcvTerminal
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblResultaat = New DevExpress.XtraEditors.LabelControl()
        Me.MemoEdit1 = New DevExpress.XtraEditors.MemoEdit()
        Me.btnPrinten = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        Me.MarqueeProgressBarControl1 = New DevExpress.XtraEditors.MarqueeProgressBarControl()
        Me.lblError = New DevExpress.XtraEditors.LabelControl()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.MemoEdit2 = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblResultaat
        '
        Me.lblResultaat.Appearance.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.lblResultaat.Appearance.Options.UseFont = True
        Me.lblResultaat.Location = New System.Drawing.Point(21, 12)
        Me.lblResultaat.Name = "lblResultaat"
        Me.lblResultaat.Size = New System.Drawing.Size(88, 33)
        Me.lblResultaat.TabIndex = 0
        Me.lblResultaat.Text = "Betaald"
        '
        'MemoEdit1
        '
        Me.MemoEdit1.Location = New System.Drawing.Point(261, 12)
        Me.MemoEdit1.Name = "MemoEdit1"
        Me.MemoEdit1.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.MemoEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.MemoEdit1.Properties.ReadOnly = True
        Me.MemoEdit1.Size = New System.Drawing.Size(384, 227)
        Me.MemoEdit1.TabIndex = 6
        Me.MemoEdit1.Visible = False
        '
        'btnPrinten
        '
        Me.btnPrinten.Location = New System.Drawing.Point(409, 480)
        Me.btnPrinten.Name = "btnPrinten"
        Me.btnPrinten.Size = New System.Drawing.Size(236, 40)
        Me.btnPrinten.TabIndex = 5
        Me.btnPrinten.Text = "PRINTEN"
        Me.btnPrinten.Visible = False
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(21, 480)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(139, 40)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "OK"
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(21, 115)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.CheckEdit1.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit1.Properties.Caption = "VRAAG HANDTEKENING"
        Me.CheckEdit1.Properties.CheckBoxOptions.Style = DevExpress.XtraEditors.Controls.CheckBoxStyle.Radio
        Me.CheckEdit1.Size = New System.Drawing.Size(234, 27)
        Me.CheckEdit1.TabIndex = 2
        '
        'CheckEdit2
        '
        Me.CheckEdit2.Location = New System.Drawing.Point(21, 168)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.CheckEdit2.Properties.Appearance.Options.UseFont = True
        Me.CheckEdit2.Properties.Caption = "VRAAG IDENTIFICATIE"
        Me.CheckEdit2.Properties.CheckBoxOptions.Style = DevExpress.XtraEditors.Controls.CheckBoxStyle.Radio
        Me.CheckEdit2.Size = New System.Drawing.Size(234, 27)
        Me.CheckEdit2.TabIndex = 3
        '
        'MarqueeProgressBarControl1
        '
        Me.MarqueeProgressBarControl1.EditValue = 0
        Me.MarqueeProgressBarControl1.Location = New System.Drawing.Point(21, 51)
        Me.MarqueeProgressBarControl1.Name = "MarqueeProgressBarControl1"
        Me.MarqueeProgressBarControl1.Size = New System.Drawing.Size(234, 18)
        Me.MarqueeProgressBarControl1.TabIndex = 1
        Me.MarqueeProgressBarControl1.Visible = False
        '
        'lblError
        '
        Me.lblError.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblError.Appearance.ForeColor = System.Drawing.Color.Red
        Me.lblError.Appearance.Options.UseFont = True
        Me.lblError.Appearance.Options.UseForeColor = True
        Me.lblError.Location = New System.Drawing.Point(21, 75)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(0, 16)
        Me.lblError.TabIndex = 9
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(21, 97)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(624, 377)
        Me.WebBrowser1.TabIndex = 10
        '
        'MemoEdit2
        '
        Me.MemoEdit2.Location = New System.Drawing.Point(261, 247)
        Me.MemoEdit2.Name = "MemoEdit2"
        Me.MemoEdit2.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.MemoEdit2.Properties.Appearance.Options.UseBackColor = True
        Me.MemoEdit2.Properties.ReadOnly = True
        Me.MemoEdit2.Size = New System.Drawing.Size(384, 227)
        Me.MemoEdit2.TabIndex = 11
        Me.MemoEdit2.Visible = False
        '
        'frmCcvTerminal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 532)
        Me.ControlBox = False
        Me.Controls.Add(Me.MemoEdit2)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.MarqueeProgressBarControl1)
        Me.Controls.Add(Me.CheckEdit2)
        Me.Controls.Add(Me.CheckEdit1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnPrinten)
        Me.Controls.Add(Me.MemoEdit1)
        Me.Controls.Add(Me.lblResultaat)
        Me.Controls.Add(Me.WebBrowser1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IconOptions.ShowIcon = False
        Me.Name = "frmCcvTerminal"
        Me.Text = "Terminal resultaat"
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblResultaat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEdit1 As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents btnPrinten As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents MarqueeProgressBarControl1 As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents lblError As DevExpress.XtraEditors.LabelControl
    Friend WithEvents WebBrowser1 As Windows.Forms.WebBrowser
    Friend WithEvents MemoEdit2 As DevExpress.XtraEditors.MemoEdit
End Class
