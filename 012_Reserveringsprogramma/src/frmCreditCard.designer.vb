<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditCard
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreditCard))
        Me.frmBetaling_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        Me.btnCharge = New DevExpress.XtraEditors.SimpleButton()
        Me.btnClear = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.grpCC = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDescription = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHoldername = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCardnumber = New DevExpress.XtraEditors.TextEdit()
        Me.txtExpYear = New DevExpress.XtraEditors.SpinEdit()
        Me.txtExpMonth = New DevExpress.XtraEditors.SpinEdit()
        Me.gprAuthKey = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDescriptionAuth = New DevExpress.XtraEditors.TextEdit()
        CType(Me.frmBetaling_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmBetaling_Fill_Panel.SuspendLayout()
        CType(Me.grpCC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCC.SuspendLayout()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHoldername.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCardnumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpYear.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpMonth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gprAuthKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gprAuthKey.SuspendLayout()
        CType(Me.txtDescriptionAuth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmBetaling_Fill_Panel
        '
        Me.frmBetaling_Fill_Panel.Appearance.BackColor = System.Drawing.Color.White
        Me.frmBetaling_Fill_Panel.Appearance.Options.UseBackColor = True
        Me.frmBetaling_Fill_Panel.Controls.Add(Me.btnCharge)
        Me.frmBetaling_Fill_Panel.Controls.Add(Me.btnClear)
        Me.frmBetaling_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.frmBetaling_Fill_Panel.Controls.Add(Me.gprAuthKey)
        Me.frmBetaling_Fill_Panel.Controls.Add(Me.grpCC)
        Me.frmBetaling_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBetaling_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmBetaling_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmBetaling_Fill_Panel.Name = "frmBetaling_Fill_Panel"
        Me.frmBetaling_Fill_Panel.Size = New System.Drawing.Size(465, 189)
        Me.frmBetaling_Fill_Panel.TabIndex = 0
        '
        'btnCharge
        '
        Me.btnCharge.AutoSize = True
        Me.btnCharge.Location = New System.Drawing.Point(85, 162)
        Me.btnCharge.Name = "btnCharge"
        Me.btnCharge.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.btnCharge.Size = New System.Drawing.Size(110, 22)
        Me.btnCharge.TabIndex = 10
        Me.btnCharge.Text = "Betaling toevoegen"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(5, 161)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 0
        Me.btnClear.Text = "Clear"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(378, 160)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Annuleren"
        '
        'grpCC
        '
        Me.grpCC.Controls.Add(Me.LabelControl3)
        Me.grpCC.Controls.Add(Me.LabelControl7)
        Me.grpCC.Controls.Add(Me.txtDescription)
        Me.grpCC.Controls.Add(Me.LabelControl5)
        Me.grpCC.Controls.Add(Me.txtHoldername)
        Me.grpCC.Controls.Add(Me.LabelControl2)
        Me.grpCC.Controls.Add(Me.LabelControl1)
        Me.grpCC.Controls.Add(Me.LabelControl4)
        Me.grpCC.Controls.Add(Me.txtCardnumber)
        Me.grpCC.Controls.Add(Me.txtExpYear)
        Me.grpCC.Controls.Add(Me.txtExpMonth)
        Me.grpCC.Location = New System.Drawing.Point(5, 5)
        Me.grpCC.Name = "grpCC"
        Me.grpCC.Size = New System.Drawing.Size(448, 149)
        Me.grpCC.TabIndex = 4
        Me.grpCC.Text = "Creditcard"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(109, 61)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl3.TabIndex = 22
        Me.LabelControl3.Text = "month:"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(14, 113)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl7.TabIndex = 21
        Me.LabelControl7.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(109, 110)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(334, 20)
        Me.txtDescription.TabIndex = 4
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(14, 87)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(86, 13)
        Me.LabelControl5.TabIndex = 17
        Me.LabelControl5.Text = "Cardholder name:"
        '
        'txtHoldername
        '
        Me.txtHoldername.Location = New System.Drawing.Point(109, 84)
        Me.txtHoldername.Name = "txtHoldername"
        Me.txtHoldername.Size = New System.Drawing.Size(334, 20)
        Me.txtHoldername.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(14, 61)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl2.TabIndex = 13
        Me.LabelControl2.Text = "Expiration:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(244, 61)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl1.TabIndex = 11
        Me.LabelControl1.Text = "year:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(14, 35)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl4.TabIndex = 9
        Me.LabelControl4.Text = "Card number:"
        '
        'txtCardnumber
        '
        Me.txtCardnumber.Location = New System.Drawing.Point(109, 32)
        Me.txtCardnumber.Name = "txtCardnumber"
        Me.txtCardnumber.Size = New System.Drawing.Size(334, 20)
        Me.txtCardnumber.TabIndex = 0
        '
        'txtExpYear
        '
        Me.txtExpYear.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtExpYear.Location = New System.Drawing.Point(276, 58)
        Me.txtExpYear.Name = "txtExpYear"
        Me.txtExpYear.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtExpYear.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtExpYear.Properties.Mask.EditMask = "00"
        Me.txtExpYear.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtExpYear.Size = New System.Drawing.Size(77, 20)
        Me.txtExpYear.TabIndex = 2
        '
        'txtExpMonth
        '
        Me.txtExpMonth.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtExpMonth.Location = New System.Drawing.Point(149, 58)
        Me.txtExpMonth.Name = "txtExpMonth"
        Me.txtExpMonth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtExpMonth.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtExpMonth.Properties.Mask.EditMask = "00"
        Me.txtExpMonth.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtExpMonth.Size = New System.Drawing.Size(77, 20)
        Me.txtExpMonth.TabIndex = 1
        '
        'gprAuthKey
        '
        Me.gprAuthKey.Controls.Add(Me.LabelControl8)
        Me.gprAuthKey.Controls.Add(Me.txtDescriptionAuth)
        Me.gprAuthKey.Location = New System.Drawing.Point(5, 5)
        Me.gprAuthKey.Name = "gprAuthKey"
        Me.gprAuthKey.Size = New System.Drawing.Size(448, 149)
        Me.gprAuthKey.TabIndex = 9
        Me.gprAuthKey.Text = "Creditcard"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(14, 35)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl8.TabIndex = 21
        Me.LabelControl8.Text = "Card number:"
        '
        'txtDescriptionAuth
        '
        Me.txtDescriptionAuth.Location = New System.Drawing.Point(109, 32)
        Me.txtDescriptionAuth.Name = "txtDescriptionAuth"
        Me.txtDescriptionAuth.Size = New System.Drawing.Size(334, 20)
        Me.txtDescriptionAuth.TabIndex = 20
        '
        'frmCreditCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 189)
        Me.Controls.Add(Me.frmBetaling_Fill_Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IconOptions.Icon = CType(resources.GetObject("frmCreditCard.IconOptions.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreditCard"
        Me.Text = "Creditcard"
        CType(Me.frmBetaling_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmBetaling_Fill_Panel.ResumeLayout(False)
        Me.frmBetaling_Fill_Panel.PerformLayout()
        CType(Me.grpCC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCC.ResumeLayout(False)
        Me.grpCC.PerformLayout()
        CType(Me.txtDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHoldername.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCardnumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpYear.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpMonth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gprAuthKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gprAuthKey.ResumeLayout(False)
        Me.gprAuthKey.PerformLayout()
        CType(Me.txtDescriptionAuth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frmBetaling_Fill_Panel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnClear As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gprAuthKey As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDescriptionAuth As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCharge As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpCC As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDescription As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHoldername As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCardnumber As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtExpYear As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtExpMonth As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
End Class
