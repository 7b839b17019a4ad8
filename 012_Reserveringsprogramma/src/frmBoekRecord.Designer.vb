<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBoekRecord
    Inherits DevExpress.XtraEditors.XtraForm

    'XtraForm overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBoekRecord))
        Me.txtMinimumNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinAantalNachten = New DevExpress.XtraEditors.LabelControl()
        Me.txtPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.lblPrijs = New DevExpress.XtraEditors.LabelControl()
        Me.chkUitschakelen = New DevExpress.XtraEditors.CheckEdit()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxAantalNachten = New DevExpress.XtraEditors.SpinEdit()
        CType(Me.txtMinimumNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUitschakelen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtMinimumNachten
        '
        Me.txtMinimumNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinimumNachten.Location = New System.Drawing.Point(160, 50)
        Me.txtMinimumNachten.Name = "txtMinimumNachten"
        Me.txtMinimumNachten.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMinimumNachten.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtMinimumNachten.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtMinimumNachten.Size = New System.Drawing.Size(66, 20)
        Me.txtMinimumNachten.TabIndex = 0
        '
        'lblMinAantalNachten
        '
        Me.lblMinAantalNachten.Location = New System.Drawing.Point(25, 53)
        Me.lblMinAantalNachten.Name = "lblMinAantalNachten"
        Me.lblMinAantalNachten.Size = New System.Drawing.Size(115, 13)
        Me.lblMinAantalNachten.TabIndex = 1
        Me.lblMinAantalNachten.Text = "Minimum aantal nachten"
        '
        'txtPrijs
        '
        Me.txtPrijs.Location = New System.Drawing.Point(160, 24)
        Me.txtPrijs.Name = "txtPrijs"
        Me.txtPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijs.Size = New System.Drawing.Size(100, 20)
        Me.txtPrijs.TabIndex = 2
        '
        'lblPrijs
        '
        Me.lblPrijs.Location = New System.Drawing.Point(120, 27)
        Me.lblPrijs.Name = "lblPrijs"
        Me.lblPrijs.Size = New System.Drawing.Size(20, 13)
        Me.lblPrijs.TabIndex = 3
        Me.lblPrijs.Text = "Prijs"
        '
        'chkUitschakelen
        '
        Me.chkUitschakelen.Location = New System.Drawing.Point(158, 98)
        Me.chkUitschakelen.Name = "chkUitschakelen"
        Me.chkUitschakelen.Properties.Caption = "Uitgeschakeld"
        Me.chkUitschakelen.Size = New System.Drawing.Size(102, 19)
        Me.chkUitschakelen.TabIndex = 4
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Location = New System.Drawing.Point(185, 140)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 5
        Me.btnAnnuleren.Text = "Annuleren"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(104, 140)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "Ok"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(25, 77)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(119, 13)
        Me.LabelControl1.TabIndex = 8
        Me.LabelControl1.Text = "Maximum aantal nachten"
        '
        'txtMaxAantalNachten
        '
        Me.txtMaxAantalNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxAantalNachten.Location = New System.Drawing.Point(160, 75)
        Me.txtMaxAantalNachten.Name = "txtMaxAantalNachten"
        Me.txtMaxAantalNachten.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxAantalNachten.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtMaxAantalNachten.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtMaxAantalNachten.Size = New System.Drawing.Size(66, 20)
        Me.txtMaxAantalNachten.TabIndex = 7
        '
        'frmBoekRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 180)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.txtMaxAantalNachten)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.chkUitschakelen)
        Me.Controls.Add(Me.lblPrijs)
        Me.Controls.Add(Me.txtPrijs)
        Me.Controls.Add(Me.lblMinAantalNachten)
        Me.Controls.Add(Me.txtMinimumNachten)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBoekRecord"
        Me.Text = "Prijs aanpassen"
        CType(Me.txtMinimumNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUitschakelen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMinimumNachten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinAantalNachten As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPrijs As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblPrijs As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkUitschakelen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMaxAantalNachten As DevExpress.XtraEditors.SpinEdit
End Class
