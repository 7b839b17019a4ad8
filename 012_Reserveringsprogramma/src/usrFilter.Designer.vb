<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrFilter
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.chkIngechecked = New System.Windows.Forms.CheckBox()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.lblNaam = New DevExpress.XtraEditors.LabelControl()
        Me.cmbDateTime = New DevExpress.XtraEditors.DateEdit()
        Me.cmbFilterSoort = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.lblAantalPersonen = New DevExpress.XtraEditors.LabelControl()
        Me.txtPersonen = New DevExpress.XtraEditors.SpinEdit()
        Me.lblAantalHuisdieren = New DevExpress.XtraEditors.LabelControl()
        Me.txtHuisdieren = New DevExpress.XtraEditors.SpinEdit()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.cmbTotEnMet = New DevExpress.XtraEditors.DateEdit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDateTime.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDateTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFilterSoort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPersonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHuisdieren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.cmbTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkIngechecked
        '
        Me.chkIngechecked.AutoSize = True
        Me.chkIngechecked.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIngechecked.Location = New System.Drawing.Point(95, 120)
        Me.chkIngechecked.Name = "chkIngechecked"
        Me.chkIngechecked.Size = New System.Drawing.Size(87, 17)
        Me.chkIngechecked.TabIndex = 9
        Me.chkIngechecked.Text = "Ingechecked"
        Me.chkIngechecked.ThreeState = True
        Me.chkIngechecked.UseVisualStyleBackColor = True
        '
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(99, 53)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Size = New System.Drawing.Size(83, 20)
        Me.TextEdit1.TabIndex = 8
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(11, 56)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(31, 13)
        Me.lblNaam.TabIndex = 7
        Me.lblNaam.Text = "Naam:"
        '
        'cmbDateTime
        '
        Me.cmbDateTime.EditValue = Nothing
        Me.cmbDateTime.Location = New System.Drawing.Point(10, 30)
        Me.cmbDateTime.Name = "cmbDateTime"
        Me.cmbDateTime.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbDateTime.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbDateTime.Size = New System.Drawing.Size(83, 20)
        Me.cmbDateTime.TabIndex = 6
        '
        'cmbFilterSoort
        '
        Me.cmbFilterSoort.Location = New System.Drawing.Point(10, 8)
        Me.cmbFilterSoort.Name = "cmbFilterSoort"
        Me.cmbFilterSoort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbFilterSoort.Properties.Items.AddRange(New Object() {"", "Vrij op", "Aankomst op", "Vertrek op", "Bezet op"})
        Me.cmbFilterSoort.Size = New System.Drawing.Size(172, 20)
        Me.cmbFilterSoort.TabIndex = 5
        '
        'PanelControl1
        '
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(0, 152)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(206, 520)
        Me.PanelControl1.TabIndex = 10
        '
        'lblAantalPersonen
        '
        Me.lblAantalPersonen.Location = New System.Drawing.Point(10, 78)
        Me.lblAantalPersonen.Name = "lblAantalPersonen"
        Me.lblAantalPersonen.Size = New System.Drawing.Size(83, 13)
        Me.lblAantalPersonen.TabIndex = 13
        Me.lblAantalPersonen.Text = "Aantal personen:"
        '
        'txtPersonen
        '
        Me.txtPersonen.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPersonen.Location = New System.Drawing.Point(124, 75)
        Me.txtPersonen.Name = "txtPersonen"
        Me.txtPersonen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPersonen.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtPersonen.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtPersonen.Size = New System.Drawing.Size(58, 20)
        Me.txtPersonen.TabIndex = 14
        '
        'lblAantalHuisdieren
        '
        Me.lblAantalHuisdieren.Location = New System.Drawing.Point(11, 99)
        Me.lblAantalHuisdieren.Name = "lblAantalHuisdieren"
        Me.lblAantalHuisdieren.Size = New System.Drawing.Size(87, 13)
        Me.lblAantalHuisdieren.TabIndex = 15
        Me.lblAantalHuisdieren.Text = "Aantal huisdieren:"
        '
        'txtHuisdieren
        '
        Me.txtHuisdieren.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHuisdieren.Location = New System.Drawing.Point(124, 96)
        Me.txtHuisdieren.Name = "txtHuisdieren"
        Me.txtHuisdieren.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtHuisdieren.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtHuisdieren.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtHuisdieren.Size = New System.Drawing.Size(58, 20)
        Me.txtHuisdieren.TabIndex = 16
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.cmbTotEnMet)
        Me.PanelControl2.Controls.Add(Me.chkIngechecked)
        Me.PanelControl2.Controls.Add(Me.cmbFilterSoort)
        Me.PanelControl2.Controls.Add(Me.lblAantalHuisdieren)
        Me.PanelControl2.Controls.Add(Me.txtPersonen)
        Me.PanelControl2.Controls.Add(Me.txtHuisdieren)
        Me.PanelControl2.Controls.Add(Me.cmbDateTime)
        Me.PanelControl2.Controls.Add(Me.lblAantalPersonen)
        Me.PanelControl2.Controls.Add(Me.lblNaam)
        Me.PanelControl2.Controls.Add(Me.TextEdit1)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Margin = New System.Windows.Forms.Padding(1)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(206, 152)
        Me.PanelControl2.TabIndex = 17
        '
        'cmbTotEnMet
        '
        Me.cmbTotEnMet.EditValue = Nothing
        Me.cmbTotEnMet.Location = New System.Drawing.Point(99, 30)
        Me.cmbTotEnMet.Name = "cmbTotEnMet"
        Me.cmbTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbTotEnMet.Size = New System.Drawing.Size(83, 20)
        Me.cmbTotEnMet.TabIndex = 17
        Me.cmbTotEnMet.Visible = False
        '
        'usrFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.PanelControl2)
        Me.Name = "usrFilter"
        Me.Size = New System.Drawing.Size(206, 672)
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDateTime.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDateTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFilterSoort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPersonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHuisdieren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.cmbTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkIngechecked As System.Windows.Forms.CheckBox
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbDateTime As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmbFilterSoort As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents lblAantalPersonen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPersonen As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblAantalHuisdieren As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHuisdieren As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmbTotEnMet As DevExpress.XtraEditors.DateEdit

End Class
