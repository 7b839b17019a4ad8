<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKortingperiodePercentageDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKortingperiodePercentageDialog))
        Me.frmKortingperiodeDialog_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.txtPercentage = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.txtTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabBoekPerioden = New DevExpress.XtraTab.XtraTabPage()
        Me.chkBoekingperioden = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.tabAankomstdagen = New DevExpress.XtraTab.XtraTabPage()
        Me.chkAankomstdagen = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.frmKortingperiodeDialog_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmKortingperiodeDialog_Fill_Panel.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.txtPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.txtTotEnMet.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanaf.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabBoekPerioden.SuspendLayout()
        CType(Me.chkBoekingperioden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAankomstdagen.SuspendLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmKortingperiodeDialog_Fill_Panel
        '
        Me.frmKortingperiodeDialog_Fill_Panel.Appearance.BackColor = System.Drawing.Color.White
        Me.frmKortingperiodeDialog_Fill_Panel.Appearance.Options.UseBackColor = True
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.GroupControl1)
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.GroupControl3)
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.btnOk)
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.XtraTabControl1)
        Me.frmKortingperiodeDialog_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmKortingperiodeDialog_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmKortingperiodeDialog_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmKortingperiodeDialog_Fill_Panel.Name = "frmKortingperiodeDialog_Fill_Panel"
        Me.frmKortingperiodeDialog_Fill_Panel.Size = New System.Drawing.Size(485, 360)
        Me.frmKortingperiodeDialog_Fill_Panel.TabIndex = 0
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.txtPercentage)
        Me.GroupControl1.Controls.Add(Me.LabelControl3)
        Me.GroupControl1.Location = New System.Drawing.Point(265, 5)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(203, 85)
        Me.GroupControl1.TabIndex = 8
        Me.GroupControl1.Text = "Korting"
        '
        'txtPercentage
        '
        Me.txtPercentage.Location = New System.Drawing.Point(114, 25)
        Me.txtPercentage.Name = "txtPercentage"
        Me.txtPercentage.Properties.Mask.EditMask = "P2"
        Me.txtPercentage.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtPercentage.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPercentage.Size = New System.Drawing.Size(84, 20)
        Me.txtPercentage.TabIndex = 1
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(10, 28)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(94, 13)
        Me.LabelControl3.TabIndex = 0
        Me.LabelControl3.Text = "Kortingspercentage"
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.txtTotEnMet)
        Me.GroupControl3.Controls.Add(Me.LabelControl2)
        Me.GroupControl3.Controls.Add(Me.txtVanaf)
        Me.GroupControl3.Controls.Add(Me.LabelControl1)
        Me.GroupControl3.Location = New System.Drawing.Point(12, 5)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(247, 85)
        Me.GroupControl3.TabIndex = 7
        Me.GroupControl3.Text = "Periode"
        '
        'txtTotEnMet
        '
        Me.txtTotEnMet.EditValue = Nothing
        Me.txtTotEnMet.Location = New System.Drawing.Point(114, 55)
        Me.txtTotEnMet.Name = "txtTotEnMet"
        Me.txtTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTotEnMet.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.txtTotEnMet.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(10, 58)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Tot en met:"
        '
        'txtVanaf
        '
        Me.txtVanaf.EditValue = Nothing
        Me.txtVanaf.Location = New System.Drawing.Point(114, 29)
        Me.txtVanaf.Name = "txtVanaf"
        Me.txtVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtVanaf.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtVanaf.Size = New System.Drawing.Size(100, 20)
        Me.txtVanaf.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(10, 32)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Vanaf:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(393, 324)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "&Annuleren"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(312, 324)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "&Ok"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 99)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabBoekPerioden
        Me.XtraTabControl1.Size = New System.Drawing.Size(456, 219)
        Me.XtraTabControl1.TabIndex = 11
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabBoekPerioden, Me.tabAankomstdagen})
        '
        'tabBoekPerioden
        '
        Me.tabBoekPerioden.Controls.Add(Me.chkBoekingperioden)
        Me.tabBoekPerioden.Controls.Add(Me.LabelControl4)
        Me.tabBoekPerioden.Image = My.Resources.Resources.gantt_chart
        Me.tabBoekPerioden.Name = "tabBoekPerioden"
        Me.tabBoekPerioden.Size = New System.Drawing.Size(450, 190)
        Me.tabBoekPerioden.Text = "Boekbare perioden"
        '
        'chkBoekingperioden
        '
        Me.chkBoekingperioden.CheckOnClick = True
        Me.chkBoekingperioden.ItemHeight = 20
        Me.chkBoekingperioden.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Dag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", "Kort weekend (vr-zo)"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", "Weekend (vr-ma)"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", "Midweek"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", "Week"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", "Periode ")})
        Me.chkBoekingperioden.Location = New System.Drawing.Point(8, 34)
        Me.chkBoekingperioden.Name = "chkBoekingperioden"
        Me.chkBoekingperioden.Size = New System.Drawing.Size(424, 151)
        Me.chkBoekingperioden.TabIndex = 2
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(9, 15)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(316, 13)
        Me.LabelControl4.TabIndex = 3
        Me.LabelControl4.Text = "Zet een vinkje voor de periodes die boekbaar zijn in deze periode."
        '
        'tabAankomstdagen
        '
        Me.tabAankomstdagen.Controls.Add(Me.chkAankomstdagen)
        Me.tabAankomstdagen.Controls.Add(Me.LabelControl12)
        Me.tabAankomstdagen.Image = My.Resources.Resources.calendar_7
        Me.tabAankomstdagen.Name = "tabAankomstdagen"
        Me.tabAankomstdagen.Size = New System.Drawing.Size(450, 190)
        Me.tabAankomstdagen.Text = "Aankomstdagen"
        '
        'chkAankomstdagen
        '
        Me.chkAankomstdagen.CheckOnClick = True
        Me.chkAankomstdagen.ItemHeight = 20
        Me.chkAankomstdagen.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Maandag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", "Dinsdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", "Woensdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", "Donderdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", "Vrijdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", "Zaterdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", "Zondag")})
        Me.chkAankomstdagen.Location = New System.Drawing.Point(8, 34)
        Me.chkAankomstdagen.Name = "chkAankomstdagen"
        Me.chkAankomstdagen.Size = New System.Drawing.Size(424, 151)
        Me.chkAankomstdagen.TabIndex = 0
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(9, 15)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(305, 13)
        Me.LabelControl12.TabIndex = 1
        Me.LabelControl12.Text = "Zet een vinkje voor de dagen waarop gasten kunnen arriveren."
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(9, 15)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(316, 13)
        Me.LabelControl13.TabIndex = 3
        Me.LabelControl13.Text = "Zet een vinkje voor de periodes die boekbaar zijn in deze periode."
        '
        'frmKortingperiodePercentageDialog
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(485, 360)
        Me.Controls.Add(Me.frmKortingperiodeDialog_Fill_Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKortingperiodePercentageDialog"
        Me.Text = "Korting opgeven"
        CType(Me.frmKortingperiodeDialog_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmKortingperiodeDialog_Fill_Panel.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.txtPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.txtTotEnMet.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanaf.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabBoekPerioden.ResumeLayout(False)
        Me.tabBoekPerioden.PerformLayout()
        CType(Me.chkBoekingperioden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAankomstdagen.ResumeLayout(False)
        Me.tabAankomstdagen.PerformLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frmKortingperiodeDialog_Fill_Panel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtPercentage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabBoekPerioden As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents chkBoekingperioden As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabAankomstdagen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents chkAankomstdagen As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
End Class
