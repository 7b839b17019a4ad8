<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Me.components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.grp = New DevExpress.XtraEditors.RadioGroup()
        Me.grpBron = New DevExpress.XtraEditors.GroupControl()
        Me.lblGegevens = New DevExpress.XtraEditors.LabelControl()
        Me.lblBestand = New DevExpress.XtraEditors.LabelControl()
        Me.TextEdit1 = New DevExpress.XtraEditors.ButtonEdit()
        Me.gpGegevens = New DevExpress.XtraEditors.GroupControl()
        Me.GridControlImport = New DevExpress.XtraGrid.GridControl()
        Me.ImportMappingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridViewImport = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTargetField = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSourceField = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SourceCombo = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.TargetCombo = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnImport = New DevExpress.XtraEditors.SimpleButton()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.lblStatus = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpBron, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBron.SuspendLayout()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gpGegevens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpGegevens.SuspendLayout()
        CType(Me.GridControlImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportMappingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SourceCombo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetCombo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp
        '
        Me.grp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp.EditValue = "0"
        Me.grp.Location = New System.Drawing.Point(78, 33)
        Me.grp.Name = "grp"
        Me.grp.Properties.Columns = 4
        Me.grp.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Reserveringen"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Klanten"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Accommodaties"), New DevExpress.XtraEditors.Controls.RadioGroupItem(3, "Acties"), New DevExpress.XtraEditors.Controls.RadioGroupItem(4, "Reviews"), New DevExpress.XtraEditors.Controls.RadioGroupItem(5, "Betalingen"), New DevExpress.XtraEditors.Controls.RadioGroupItem(6, "Prijzen")})
        Me.grp.Size = New System.Drawing.Size(607, 56)
        Me.grp.TabIndex = 0
        '
        'grpBron
        '
        Me.grpBron.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpBron.Controls.Add(Me.lblGegevens)
        Me.grpBron.Controls.Add(Me.lblBestand)
        Me.grpBron.Controls.Add(Me.grp)
        Me.grpBron.Controls.Add(Me.TextEdit1)
        Me.grpBron.Location = New System.Drawing.Point(12, 12)
        Me.grpBron.Name = "grpBron"
        Me.grpBron.Size = New System.Drawing.Size(701, 130)
        Me.grpBron.TabIndex = 1
        Me.grpBron.Text = "Bron"
        '
        'lblGegevens
        '
        Me.lblGegevens.Location = New System.Drawing.Point(19, 40)
        Me.lblGegevens.Name = "lblGegevens"
        Me.lblGegevens.Size = New System.Drawing.Size(52, 13)
        Me.lblGegevens.TabIndex = 3
        Me.lblGegevens.Text = "Gegevens:"
        '
        'lblBestand
        '
        Me.lblBestand.Location = New System.Drawing.Point(19, 99)
        Me.lblBestand.Name = "lblBestand"
        Me.lblBestand.Size = New System.Drawing.Size(43, 13)
        Me.lblBestand.TabIndex = 2
        Me.lblBestand.Text = "Bestand:"
        '
        'TextEdit1
        '
        Me.TextEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit1.Location = New System.Drawing.Point(78, 95)
        Me.TextEdit1.Name = "TextEdit1"
        EditorButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.TextEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.TextEdit1.Properties.ReadOnly = True
        Me.TextEdit1.Size = New System.Drawing.Size(607, 20)
        Me.TextEdit1.TabIndex = 1
        '
        'gpGegevens
        '
        Me.gpGegevens.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpGegevens.Controls.Add(Me.GridControlImport)
        Me.gpGegevens.Location = New System.Drawing.Point(12, 148)
        Me.gpGegevens.Name = "gpGegevens"
        Me.gpGegevens.Size = New System.Drawing.Size(701, 430)
        Me.gpGegevens.TabIndex = 2
        Me.gpGegevens.Text = "Gegevens"
        '
        'GridControlImport
        '
        Me.GridControlImport.DataSource = Me.ImportMappingBindingSource
        Me.GridControlImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlImport.Location = New System.Drawing.Point(2, 23)
        Me.GridControlImport.MainView = Me.GridViewImport
        Me.GridControlImport.Name = "GridControlImport"
        Me.GridControlImport.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.SourceCombo, Me.TargetCombo})
        Me.GridControlImport.Size = New System.Drawing.Size(697, 405)
        Me.GridControlImport.TabIndex = 0
        Me.GridControlImport.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewImport})
        '
        'ImportMappingBindingSource
        '
        Me.ImportMappingBindingSource.DataSource = GetType(Reserveringsprogramma.ImportMapping)
        '
        'GridViewImport
        '
        Me.GridViewImport.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTargetField, Me.colSourceField})
        Me.GridViewImport.GridControl = Me.GridControlImport
        Me.GridViewImport.Name = "GridViewImport"
        Me.GridViewImport.OptionsCustomization.AllowGroup = False
        Me.GridViewImport.OptionsView.ShowGroupPanel = False
        '
        'colTargetField
        '
        Me.colTargetField.FieldName = "TargetField"
        Me.colTargetField.Name = "colTargetField"
        Me.colTargetField.OptionsColumn.AllowEdit = False
        Me.colTargetField.OptionsColumn.ReadOnly = True
        Me.colTargetField.Visible = True
        Me.colTargetField.VisibleIndex = 0
        '
        'colSourceField
        '
        Me.colSourceField.ColumnEdit = Me.SourceCombo
        Me.colSourceField.FieldName = "SourceField"
        Me.colSourceField.Name = "colSourceField"
        Me.colSourceField.Visible = True
        Me.colSourceField.VisibleIndex = 1
        '
        'SourceCombo
        '
        Me.SourceCombo.AutoHeight = False
        Me.SourceCombo.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SourceCombo.Name = "SourceCombo"
        '
        'TargetCombo
        '
        Me.TargetCombo.AutoHeight = False
        Me.TargetCombo.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TargetCombo.Name = "TargetCombo"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(638, 607)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Annuleren"
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Location = New System.Drawing.Point(557, 607)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 4
        Me.btnImport.Text = "&Importeren"
        '
        'ProgressBarControl1
        '
        Me.ProgressBarControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarControl1.Location = New System.Drawing.Point(12, 584)
        Me.ProgressBarControl1.Name = "ProgressBarControl1"
        Me.ProgressBarControl1.Size = New System.Drawing.Size(701, 18)
        Me.ProgressBarControl1.TabIndex = 5
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Location = New System.Drawing.Point(12, 612)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 4
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 642)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.ProgressBarControl1)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gpGegevens)
        Me.Controls.Add(Me.grpBron)
        Me.IconOptions.Icon = CType(resources.GetObject("frmImport.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmImport"
        Me.Text = "Gegevens importeren"
        CType(Me.grp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpBron, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBron.ResumeLayout(False)
        Me.grpBron.PerformLayout()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gpGegevens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpGegevens.ResumeLayout(False)
        CType(Me.GridControlImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportMappingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SourceCombo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetCombo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grp As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents grpBron As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblGegevens As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBestand As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents gpGegevens As DevExpress.XtraEditors.GroupControl
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnImport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ProgressBarControl1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents lblStatus As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControlImport As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewImport As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ImportMappingBindingSource As BindingSource
    Friend WithEvents colSourceField As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SourceCombo As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents colTargetField As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TargetCombo As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
End Class
