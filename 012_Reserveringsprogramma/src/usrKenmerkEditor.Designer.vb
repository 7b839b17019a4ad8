<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class usrKenmerkEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        varInViewUpdate = True
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
            If (Not varController Is Nothing) Then
                Me.varController?.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.chkIsTag = New DevExpress.XtraEditors.CheckEdit()
        Me.chkIsPark = New DevExpress.XtraEditors.CheckEdit()
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.chkOnlyOffline = New DevExpress.XtraEditors.CheckEdit()
        Me.chkGebruikAlsFilter = New DevExpress.XtraEditors.CheckEdit()
        Me.lblSortering = New DevExpress.XtraEditors.LabelControl()
        Me.txtSortering = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbGroup = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblGroep = New DevExpress.XtraEditors.LabelControl()
        Me.lblSoort = New DevExpress.XtraEditors.LabelControl()
        Me.lblNaam = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabTalen = New DevExpress.XtraTab.XtraTabPage()
        Me.pnlNaamLand = New DevExpress.XtraEditors.PanelControl()
        Me.lblGroepKenmerk = New DevExpress.XtraEditors.LabelControl()
        Me.lblNaamKenmerk = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaamLand = New DevExpress.XtraEditors.TextEdit()
        Me.cmbGroepOmschrijving = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblDefaultWaarde = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.cmbSoort = New DevExpress.XtraEditors.LookUpEdit()
        Me.cmbKenmerkType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.chkIsTag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsPark.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOnlyOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGebruikAlsFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSortering.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabTalen.SuspendLayout()
        CType(Me.pnlNaamLand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNaamLand.SuspendLayout()
        CType(Me.txtNaamLand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGroepOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSoort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKenmerkType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.cmbKenmerkType)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.chkIsTag)
        Me.GroupControl1.Controls.Add(Me.chkIsPark)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEdit1)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.chkOnlyOffline)
        Me.GroupControl1.Controls.Add(Me.chkGebruikAlsFilter)
        Me.GroupControl1.Controls.Add(Me.lblSortering)
        Me.GroupControl1.Controls.Add(Me.txtSortering)
        Me.GroupControl1.Controls.Add(Me.cmbGroup)
        Me.GroupControl1.Controls.Add(Me.lblGroep)
        Me.GroupControl1.Controls.Add(Me.lblSoort)
        Me.GroupControl1.Controls.Add(Me.lblNaam)
        Me.GroupControl1.Controls.Add(Me.XtraTabControl1)
        Me.GroupControl1.Controls.Add(Me.lblDefaultWaarde)
        Me.GroupControl1.Controls.Add(Me.txtNaam)
        Me.GroupControl1.Controls.Add(Me.cmbSoort)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(494, 519)
        Me.GroupControl1.TabIndex = 4
        Me.GroupControl1.Text = "Eigenschappen"
        '
        'chkIsTag
        '
        Me.chkIsTag.Location = New System.Drawing.Point(252, 168)
        Me.chkIsTag.Name = "chkIsTag"
        Me.chkIsTag.Properties.Caption = "Is Tag"
        Me.chkIsTag.Size = New System.Drawing.Size(112, 20)
        Me.chkIsTag.TabIndex = 17
        '
        'chkIsPark
        '
        Me.chkIsPark.Location = New System.Drawing.Point(252, 194)
        Me.chkIsPark.Name = "chkIsPark"
        Me.chkIsPark.Properties.Caption = "Is park kenmerk"
        Me.chkIsPark.Size = New System.Drawing.Size(112, 20)
        Me.chkIsPark.TabIndex = 16
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(108, 220)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Properties.Items.AddRange(New Object() {"Basic", "Prio 1", "Prio 2", "Prio 3"})
        Me.ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(295, 20)
        Me.ComboBoxEdit1.TabIndex = 15
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(21, 223)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl1.TabIndex = 14
        Me.LabelControl1.Text = "Prio:"
        '
        'chkOnlyOffline
        '
        Me.chkOnlyOffline.Location = New System.Drawing.Point(108, 194)
        Me.chkOnlyOffline.Name = "chkOnlyOffline"
        Me.chkOnlyOffline.Properties.Caption = "Offline kenmerk"
        Me.chkOnlyOffline.Size = New System.Drawing.Size(112, 20)
        Me.chkOnlyOffline.TabIndex = 12
        '
        'chkGebruikAlsFilter
        '
        Me.chkGebruikAlsFilter.Location = New System.Drawing.Point(108, 168)
        Me.chkGebruikAlsFilter.Name = "chkGebruikAlsFilter"
        Me.chkGebruikAlsFilter.Properties.Caption = "Gebruiken als filter"
        Me.chkGebruikAlsFilter.Size = New System.Drawing.Size(112, 20)
        Me.chkGebruikAlsFilter.TabIndex = 11
        '
        'lblSortering
        '
        Me.lblSortering.Location = New System.Drawing.Point(21, 145)
        Me.lblSortering.Name = "lblSortering"
        Me.lblSortering.Size = New System.Drawing.Size(48, 13)
        Me.lblSortering.TabIndex = 10
        Me.lblSortering.Text = "Sortering:"
        '
        'txtSortering
        '
        Me.txtSortering.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSortering.Location = New System.Drawing.Point(108, 142)
        Me.txtSortering.Name = "txtSortering"
        Me.txtSortering.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtSortering.Size = New System.Drawing.Size(112, 20)
        Me.txtSortering.TabIndex = 9
        '
        'cmbGroup
        '
        Me.cmbGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGroup.Location = New System.Drawing.Point(108, 116)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGroup.Size = New System.Drawing.Size(295, 20)
        Me.cmbGroup.TabIndex = 8
        '
        'lblGroep
        '
        Me.lblGroep.Location = New System.Drawing.Point(21, 116)
        Me.lblGroep.Name = "lblGroep"
        Me.lblGroep.Size = New System.Drawing.Size(33, 13)
        Me.lblGroep.TabIndex = 7
        Me.lblGroep.Text = "Groep:"
        '
        'lblSoort
        '
        Me.lblSoort.Location = New System.Drawing.Point(21, 64)
        Me.lblSoort.Name = "lblSoort"
        Me.lblSoort.Size = New System.Drawing.Size(30, 13)
        Me.lblSoort.TabIndex = 2
        Me.lblSoort.Text = "Soort:"
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(21, 38)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(31, 13)
        Me.lblNaam.TabIndex = 0
        Me.lblNaam.Text = "Naam:"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(5, 289)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabTalen
        Me.XtraTabControl1.Size = New System.Drawing.Size(475, 227)
        Me.XtraTabControl1.TabIndex = 6
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabTalen})
        '
        'tabTalen
        '
        Me.tabTalen.Controls.Add(Me.pnlNaamLand)
        Me.tabTalen.Name = "tabTalen"
        Me.tabTalen.Size = New System.Drawing.Size(473, 202)
        Me.tabTalen.Text = "Nederland"
        '
        'pnlNaamLand
        '
        Me.pnlNaamLand.Controls.Add(Me.lblGroepKenmerk)
        Me.pnlNaamLand.Controls.Add(Me.lblNaamKenmerk)
        Me.pnlNaamLand.Controls.Add(Me.txtNaamLand)
        Me.pnlNaamLand.Controls.Add(Me.cmbGroepOmschrijving)
        Me.pnlNaamLand.Location = New System.Drawing.Point(15, 31)
        Me.pnlNaamLand.Name = "pnlNaamLand"
        Me.pnlNaamLand.Size = New System.Drawing.Size(348, 62)
        Me.pnlNaamLand.TabIndex = 9
        '
        'lblGroepKenmerk
        '
        Me.lblGroepKenmerk.Location = New System.Drawing.Point(5, 40)
        Me.lblGroepKenmerk.Name = "lblGroepKenmerk"
        Me.lblGroepKenmerk.Size = New System.Drawing.Size(29, 13)
        Me.lblGroepKenmerk.TabIndex = 9
        Me.lblGroepKenmerk.Text = "Groep"
        '
        'lblNaamKenmerk
        '
        Me.lblNaamKenmerk.Location = New System.Drawing.Point(5, 14)
        Me.lblNaamKenmerk.Name = "lblNaamKenmerk"
        Me.lblNaamKenmerk.Size = New System.Drawing.Size(31, 13)
        Me.lblNaamKenmerk.TabIndex = 7
        Me.lblNaamKenmerk.Text = "Naam:"
        '
        'txtNaamLand
        '
        Me.txtNaamLand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNaamLand.Location = New System.Drawing.Point(86, 11)
        Me.txtNaamLand.Name = "txtNaamLand"
        Me.txtNaamLand.Properties.MaxLength = 50
        Me.txtNaamLand.Size = New System.Drawing.Size(257, 20)
        Me.txtNaamLand.TabIndex = 8
        '
        'cmbGroepOmschrijving
        '
        Me.cmbGroepOmschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGroepOmschrijving.Location = New System.Drawing.Point(86, 37)
        Me.cmbGroepOmschrijving.Name = "cmbGroepOmschrijving"
        Me.cmbGroepOmschrijving.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGroepOmschrijving.Properties.MaxLength = 50
        Me.cmbGroepOmschrijving.Size = New System.Drawing.Size(257, 20)
        Me.cmbGroepOmschrijving.TabIndex = 10
        '
        'lblDefaultWaarde
        '
        Me.lblDefaultWaarde.Location = New System.Drawing.Point(21, 90)
        Me.lblDefaultWaarde.Name = "lblDefaultWaarde"
        Me.lblDefaultWaarde.Size = New System.Drawing.Size(78, 13)
        Me.lblDefaultWaarde.TabIndex = 4
        Me.lblDefaultWaarde.Text = "Default waarde:"
        '
        'txtNaam
        '
        Me.txtNaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNaam.Location = New System.Drawing.Point(108, 35)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.MaxLength = 50
        Me.txtNaam.Size = New System.Drawing.Size(372, 20)
        Me.txtNaam.TabIndex = 1
        '
        'cmbSoort
        '
        Me.cmbSoort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSoort.Location = New System.Drawing.Point(108, 61)
        Me.cmbSoort.Name = "cmbSoort"
        Me.cmbSoort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbSoort.Properties.MaxLength = 50
        Me.cmbSoort.Properties.NullText = ""
        Me.cmbSoort.Properties.PopupSizeable = False
        Me.cmbSoort.Properties.ShowHeader = False
        Me.cmbSoort.Size = New System.Drawing.Size(372, 20)
        Me.cmbSoort.TabIndex = 3
        Me.cmbSoort.TabStop = False
        '
        'cmbKenmerkType
        '
        Me.cmbKenmerkType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbKenmerkType.Location = New System.Drawing.Point(108, 246)
        Me.cmbKenmerkType.Name = "cmbKenmerkType"
        Me.cmbKenmerkType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKenmerkType.Properties.Items.AddRange(New Object() {"Basic", "Prio 1", "Prio 2", "Prio 3"})
        Me.cmbKenmerkType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbKenmerkType.Size = New System.Drawing.Size(295, 20)
        Me.cmbKenmerkType.TabIndex = 19
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(21, 249)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl2.TabIndex = 18
        Me.LabelControl2.Text = "Type:"
        '
        'usrKenmerkEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "usrKenmerkEditor"
        Me.Size = New System.Drawing.Size(494, 519)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.chkIsTag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsPark.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOnlyOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGebruikAlsFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSortering.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabTalen.ResumeLayout(False)
        CType(Me.pnlNaamLand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNaamLand.ResumeLayout(False)
        Me.pnlNaamLand.PerformLayout()
        CType(Me.txtNaamLand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGroepOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSoort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKenmerkType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblSoort As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabTalen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents pnlNaamLand As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblNaamKenmerk As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNaamLand As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDefaultWaarde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmbSoort As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblSortering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSortering As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents cmbGroup As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblGroep As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkGebruikAlsFilter As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblGroepKenmerk As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbGroepOmschrijving As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkOnlyOffline As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIsTag As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIsPark As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmbKenmerkType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
End Class
