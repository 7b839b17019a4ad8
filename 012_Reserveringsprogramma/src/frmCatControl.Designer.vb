<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCatControl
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
        Me.btnToekennen = New DevExpress.XtraEditors.SimpleButton()
        Me.txtNummer = New DevExpress.XtraEditors.SpinEdit()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.VanafDate = New DevExpress.XtraEditors.DateEdit()
        Me.TotEnMetDate = New DevExpress.XtraEditors.DateEdit()
        Me.cmbCardTypes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbKenteken = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkAllPlates = New DevExpress.XtraEditors.CheckEdit()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        CType(Me.txtNummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VanafDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VanafDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotEnMetDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotEnMetDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCardTypes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKenteken.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllPlates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnToekennen
        '
        Me.btnToekennen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnToekennen.Location = New System.Drawing.Point(370, 234)
        Me.btnToekennen.Name = "btnToekennen"
        Me.btnToekennen.Size = New System.Drawing.Size(79, 23)
        Me.btnToekennen.TabIndex = 0
        Me.btnToekennen.Text = "Toekennen"
        '
        'txtNummer
        '
        Me.txtNummer.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNummer.Location = New System.Drawing.Point(137, 48)
        Me.txtNummer.Name = "txtNummer"
        Me.txtNummer.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.txtNummer.Properties.Appearance.Options.UseFont = True
        Me.txtNummer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtNummer.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtNummer.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtNummer.Size = New System.Drawing.Size(160, 32)
        Me.txtNummer.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 114)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(12, 234)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(77, 23)
        Me.btnAnnuleren.TabIndex = 3
        Me.btnAnnuleren.Text = "Annuleren"
        '
        'VanafDate
        '
        Me.VanafDate.EditValue = New Date(2021, 1, 15, 0, 0, 0, 0)
        Me.VanafDate.Location = New System.Drawing.Point(137, 86)
        Me.VanafDate.Name = "VanafDate"
        Me.VanafDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.VanafDate.Properties.Appearance.Options.UseFont = True
        Me.VanafDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.VanafDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.VanafDate.Size = New System.Drawing.Size(160, 32)
        Me.VanafDate.TabIndex = 4
        '
        'TotEnMetDate
        '
        Me.TotEnMetDate.EditValue = New Date(2021, 1, 15, 0, 0, 0, 0)
        Me.TotEnMetDate.Location = New System.Drawing.Point(137, 122)
        Me.TotEnMetDate.Name = "TotEnMetDate"
        Me.TotEnMetDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.TotEnMetDate.Properties.Appearance.Options.UseFont = True
        Me.TotEnMetDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TotEnMetDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TotEnMetDate.Size = New System.Drawing.Size(161, 32)
        Me.TotEnMetDate.TabIndex = 5
        '
        'cmbCardTypes
        '
        Me.cmbCardTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCardTypes.Location = New System.Drawing.Point(137, 10)
        Me.cmbCardTypes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbCardTypes.Name = "cmbCardTypes"
        Me.cmbCardTypes.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.cmbCardTypes.Properties.Appearance.Options.UseFont = True
        Me.cmbCardTypes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbCardTypes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbCardTypes.Size = New System.Drawing.Size(312, 32)
        Me.cmbCardTypes.TabIndex = 6
        '
        'cmbKenteken
        '
        Me.cmbKenteken.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbKenteken.Enabled = False
        Me.cmbKenteken.Location = New System.Drawing.Point(137, 192)
        Me.cmbKenteken.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbKenteken.Name = "cmbKenteken"
        Me.cmbKenteken.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.cmbKenteken.Properties.Appearance.Options.UseFont = True
        Me.cmbKenteken.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKenteken.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbKenteken.Properties.NullValuePrompt = "Kenteken"
        Me.cmbKenteken.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbKenteken.Size = New System.Drawing.Size(312, 32)
        Me.cmbKenteken.TabIndex = 7
        '
        'chkAllPlates
        '
        Me.chkAllPlates.EditValue = True
        Me.chkAllPlates.Location = New System.Drawing.Point(137, 159)
        Me.chkAllPlates.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkAllPlates.Name = "chkAllPlates"
        Me.chkAllPlates.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 16.0!)
        Me.chkAllPlates.Properties.Appearance.Options.UseFont = True
        Me.chkAllPlates.Properties.Caption = "Alle kentekens"
        Me.chkAllPlates.Size = New System.Drawing.Size(166, 29)
        Me.chkAllPlates.TabIndex = 8
        '
        'ProgressBarControl1
        '
        Me.ProgressBarControl1.Location = New System.Drawing.Point(137, 47)
        Me.ProgressBarControl1.Name = "ProgressBarControl1"
        Me.ProgressBarControl1.Size = New System.Drawing.Size(312, 18)
        Me.ProgressBarControl1.TabIndex = 9
        '
        'frmCatControl
        '
        Me.AcceptButton = Me.btnToekennen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(461, 270)
        Me.Controls.Add(Me.ProgressBarControl1)
        Me.Controls.Add(Me.chkAllPlates)
        Me.Controls.Add(Me.cmbCardTypes)
        Me.Controls.Add(Me.TotEnMetDate)
        Me.Controls.Add(Me.VanafDate)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnToekennen)
        Me.Controls.Add(Me.txtNummer)
        Me.Controls.Add(Me.cmbKenteken)
        Me.IconOptions.ShowIcon = False
        Me.MinimumSize = New System.Drawing.Size(463, 100)
        Me.Name = "frmCatControl"
        Me.Text = "Cat Control"
        CType(Me.txtNummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VanafDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VanafDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotEnMetDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotEnMetDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCardTypes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKenteken.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllPlates.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnToekennen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtNummer As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents VanafDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents TotEnMetDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmbCardTypes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbKenteken As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents chkAllPlates As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ProgressBarControl1 As DevExpress.XtraEditors.ProgressBarControl
End Class
