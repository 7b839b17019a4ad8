<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrVakantieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        varInViewUpdate = True
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
            If varController IsNot Nothing Then
                varController.RemoveObserver(Me)
                varController.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)         
    End Sub

    'Required by the Windows Form Designer    
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.txtVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.txtTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.cmbLand = New DevExpress.XtraEditors.LookUpEdit()
        Me.grpVakantie = New DevExpress.XtraEditors.GroupControl()
        Me.lblLand = New DevExpress.XtraEditors.LabelControl()
        Me.lblTotEnMet = New DevExpress.XtraEditors.LabelControl()
        Me.lblVanaf = New DevExpress.XtraEditors.LabelControl()
        Me.lblNaam = New DevExpress.XtraEditors.LabelControl()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpVakantie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVakantie.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Location = New System.Drawing.Point(143, 42)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Size = New System.Drawing.Size(201, 20)
        Me.txtOmschrijving.TabIndex = 0
        '
        'txtVanaf
        '
        Me.txtVanaf.EditValue = Nothing
        Me.txtVanaf.Location = New System.Drawing.Point(143, 68)
        Me.txtVanaf.Name = "txtVanaf"
        Me.txtVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtVanaf.Size = New System.Drawing.Size(100, 20)
        Me.txtVanaf.TabIndex = 1
        '
        'txtTotEnMet
        '
        Me.txtTotEnMet.EditValue = Nothing
        Me.txtTotEnMet.Location = New System.Drawing.Point(143, 94)
        Me.txtTotEnMet.Name = "txtTotEnMet"
        Me.txtTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.txtTotEnMet.TabIndex = 2
        '
        'cmbLand
        '
        Me.cmbLand.Location = New System.Drawing.Point(143, 120)
        Me.cmbLand.Name = "cmbLand"
        Me.cmbLand.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLand.Properties.NullText = ""
        Me.cmbLand.Properties.PopupSizeable = False
        Me.cmbLand.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbLand.Size = New System.Drawing.Size(201, 20)
        Me.cmbLand.TabIndex = 3
        '
        'grpVakantie
        '
        Me.grpVakantie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpVakantie.Controls.Add(Me.lblLand)
        Me.grpVakantie.Controls.Add(Me.lblTotEnMet)
        Me.grpVakantie.Controls.Add(Me.lblVanaf)
        Me.grpVakantie.Controls.Add(Me.lblNaam)
        Me.grpVakantie.Controls.Add(Me.txtOmschrijving)
        Me.grpVakantie.Controls.Add(Me.txtTotEnMet)
        Me.grpVakantie.Controls.Add(Me.cmbLand)
        Me.grpVakantie.Controls.Add(Me.txtVanaf)
        Me.grpVakantie.Location = New System.Drawing.Point(22, 23)
        Me.grpVakantie.Name = "grpVakantie"
        Me.grpVakantie.Size = New System.Drawing.Size(897, 181)
        Me.grpVakantie.TabIndex = 4
        Me.grpVakantie.Text = "Vakantie"
        '
        'lblLand
        '
        Me.lblLand.Location = New System.Drawing.Point(39, 123)
        Me.lblLand.Name = "lblLand"
        Me.lblLand.Size = New System.Drawing.Size(27, 13)
        Me.lblLand.TabIndex = 7
        Me.lblLand.Text = "Land:"
        '
        'lblTotEnMet
        '
        Me.lblTotEnMet.Location = New System.Drawing.Point(39, 97)
        Me.lblTotEnMet.Name = "lblTotEnMet"
        Me.lblTotEnMet.Size = New System.Drawing.Size(56, 13)
        Me.lblTotEnMet.TabIndex = 6
        Me.lblTotEnMet.Text = "Tot en met:"
        '
        'lblVanaf
        '
        Me.lblVanaf.Location = New System.Drawing.Point(39, 71)
        Me.lblVanaf.Name = "lblVanaf"
        Me.lblVanaf.Size = New System.Drawing.Size(32, 13)
        Me.lblVanaf.TabIndex = 5
        Me.lblVanaf.Text = "Vanaf:"
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(39, 45)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(31, 13)
        Me.lblNaam.TabIndex = 4
        Me.lblNaam.Text = "Naam:"
        '
        'usrVakantieEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpVakantie)
        Me.Name = "usrVakantieEditor"
        Me.Size = New System.Drawing.Size(941, 635)
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpVakantie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVakantie.ResumeLayout(False)
        Me.grpVakantie.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtOmschrijving As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmbLand As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents grpVakantie As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblLand As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTotEnMet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblVanaf As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl

End Class
