<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBetalingEindafrekening
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                If Me.gridControlBetalingen.EmbeddedNavigator IsNot Nothing Then
                    RemoveHandler gridControlBetalingen.EmbeddedNavigator.ButtonClick, AddressOf GridControlBetalingen_EmbeddedNavigator_ButtonClick
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBetalingEindafrekening))
        Me.frmBetaling_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabNieuw = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.lblFactnummer = New DevExpress.XtraEditors.LabelControl()
        Me.txtFactuurnummer = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtReferentie = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbBetaalwijze = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBetaaldatum = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBedrag = New DevExpress.XtraEditors.CalcEdit()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.txtNogBetalen = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBetaald = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTotaal = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.tabBetalingen = New DevExpress.XtraTab.XtraTabPage()
        Me.gridControlBetalingen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewBetalingen = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.frmBetaling_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmBetaling_Fill_Panel.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabNieuw.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.txtFactuurnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReferentie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBetaalwijze.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBetaaldatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBetaaldatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBedrag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.txtNogBetalen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBetaald.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotaal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBetalingen.SuspendLayout()
        CType(Me.gridControlBetalingen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewBetalingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmBetaling_Fill_Panel
        '
        Me.frmBetaling_Fill_Panel.Appearance.BackColor = System.Drawing.Color.White
        Me.frmBetaling_Fill_Panel.Appearance.Options.UseBackColor = True
        Me.frmBetaling_Fill_Panel.Controls.Add(Me.XtraTabControl1)
        Me.frmBetaling_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBetaling_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmBetaling_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmBetaling_Fill_Panel.Name = "frmBetaling_Fill_Panel"
        Me.frmBetaling_Fill_Panel.Size = New System.Drawing.Size(478, 307)
        Me.frmBetaling_Fill_Panel.TabIndex = 0
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(5, 4)
        Me.XtraTabControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabNieuw
        Me.XtraTabControl1.Size = New System.Drawing.Size(468, 299)
        Me.XtraTabControl1.TabIndex = 8
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabNieuw, Me.tabBetalingen})
        '
        'tabNieuw
        '
        Me.tabNieuw.Controls.Add(Me.GroupControl1)
        Me.tabNieuw.Controls.Add(Me.btnOk)
        Me.tabNieuw.Controls.Add(Me.GroupControl2)
        Me.tabNieuw.Controls.Add(Me.btnCancel)
        Me.tabNieuw.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabNieuw.Name = "tabNieuw"
        Me.tabNieuw.Size = New System.Drawing.Size(466, 274)
        Me.tabNieuw.Text = "Nieuwe betaling"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.lblFactnummer)
        Me.GroupControl1.Controls.Add(Me.txtFactuurnummer)
        Me.GroupControl1.Controls.Add(Me.LabelControl4)
        Me.GroupControl1.Controls.Add(Me.txtReferentie)
        Me.GroupControl1.Controls.Add(Me.LabelControl3)
        Me.GroupControl1.Controls.Add(Me.cmbBetaalwijze)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.txtBetaaldatum)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.txtBedrag)
        Me.GroupControl1.Location = New System.Drawing.Point(3, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(457, 141)
        Me.GroupControl1.TabIndex = 4
        Me.GroupControl1.Text = "Betaling"
        '
        'lblFactnummer
        '
        Me.lblFactnummer.Location = New System.Drawing.Point(357, 85)
        Me.lblFactnummer.Name = "lblFactnummer"
        Me.lblFactnummer.Size = New System.Drawing.Size(15, 13)
        Me.lblFactnummer.TabIndex = 9
        Me.lblFactnummer.Text = "Nr:"
        '
        'txtFactuurnummer
        '
        Me.txtFactuurnummer.Location = New System.Drawing.Point(378, 82)
        Me.txtFactuurnummer.Name = "txtFactuurnummer"
        Me.txtFactuurnummer.Properties.ReadOnly = True
        Me.txtFactuurnummer.Size = New System.Drawing.Size(74, 20)
        Me.txtFactuurnummer.TabIndex = 8
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(13, 111)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(55, 13)
        Me.LabelControl4.TabIndex = 7
        Me.LabelControl4.Text = "Referentie:"
        '
        'txtReferentie
        '
        Me.txtReferentie.Location = New System.Drawing.Point(108, 108)
        Me.txtReferentie.Name = "txtReferentie"
        Me.txtReferentie.Size = New System.Drawing.Size(344, 20)
        Me.txtReferentie.TabIndex = 6
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(13, 85)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl3.TabIndex = 5
        Me.LabelControl3.Text = "Betaalwijze:"
        '
        'cmbBetaalwijze
        '
        Me.cmbBetaalwijze.Location = New System.Drawing.Point(108, 82)
        Me.cmbBetaalwijze.Name = "cmbBetaalwijze"
        Me.cmbBetaalwijze.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBetaalwijze.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBetaalwijze.Size = New System.Drawing.Size(243, 20)
        Me.cmbBetaalwijze.TabIndex = 4
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(13, 59)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Bedrag:"
        '
        'txtBetaaldatum
        '
        Me.txtBetaaldatum.EditValue = Nothing
        Me.txtBetaaldatum.Location = New System.Drawing.Point(108, 30)
        Me.txtBetaaldatum.Name = "txtBetaaldatum"
        Me.txtBetaaldatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtBetaaldatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtBetaaldatum.Size = New System.Drawing.Size(173, 20)
        Me.txtBetaaldatum.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(13, 33)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Betaaldatum:"
        '
        'txtBedrag
        '
        Me.txtBedrag.Location = New System.Drawing.Point(108, 56)
        Me.txtBedrag.Name = "txtBedrag"
        Me.txtBedrag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtBedrag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBedrag.Properties.MaskSettings.Set("mask", "c2")
        Me.txtBedrag.Size = New System.Drawing.Size(173, 20)
        Me.txtBedrag.TabIndex = 3
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(302, 244)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "&Ok"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.txtNogBetalen)
        Me.GroupControl2.Controls.Add(Me.LabelControl7)
        Me.GroupControl2.Controls.Add(Me.txtBetaald)
        Me.GroupControl2.Controls.Add(Me.LabelControl6)
        Me.GroupControl2.Controls.Add(Me.txtTotaal)
        Me.GroupControl2.Controls.Add(Me.LabelControl5)
        Me.GroupControl2.Location = New System.Drawing.Point(3, 150)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(457, 88)
        Me.GroupControl2.TabIndex = 5
        Me.GroupControl2.Text = "Totalen"
        '
        'txtNogBetalen
        '
        Me.txtNogBetalen.Location = New System.Drawing.Point(299, 56)
        Me.txtNogBetalen.Name = "txtNogBetalen"
        Me.txtNogBetalen.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtNogBetalen.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtNogBetalen.Properties.MaskSettings.Set("mask", "c2")
        Me.txtNogBetalen.Properties.ReadOnly = True
        Me.txtNogBetalen.Size = New System.Drawing.Size(153, 20)
        Me.txtNogBetalen.TabIndex = 8
        Me.txtNogBetalen.TabStop = False
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(241, 59)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(55, 13)
        Me.LabelControl7.TabIndex = 7
        Me.LabelControl7.Text = "Te betalen:"
        '
        'txtBetaald
        '
        Me.txtBetaald.Location = New System.Drawing.Point(299, 30)
        Me.txtBetaald.Name = "txtBetaald"
        Me.txtBetaald.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBetaald.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtBetaald.Properties.MaskSettings.Set("mask", "c2")
        Me.txtBetaald.Properties.ReadOnly = True
        Me.txtBetaald.Size = New System.Drawing.Size(153, 20)
        Me.txtBetaald.TabIndex = 6
        Me.txtBetaald.TabStop = False
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(241, 33)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(40, 13)
        Me.LabelControl6.TabIndex = 5
        Me.LabelControl6.Text = "Betaald:"
        '
        'txtTotaal
        '
        Me.txtTotaal.Location = New System.Drawing.Point(56, 30)
        Me.txtTotaal.Name = "txtTotaal"
        Me.txtTotaal.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTotaal.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtTotaal.Properties.MaskSettings.Set("mask", "c2")
        Me.txtTotaal.Properties.ReadOnly = True
        Me.txtTotaal.Size = New System.Drawing.Size(152, 20)
        Me.txtTotaal.TabIndex = 4
        Me.txtTotaal.TabStop = False
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(11, 33)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl5.TabIndex = 0
        Me.LabelControl5.Text = "Totaal:"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(385, 244)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "&Annuleren"
        '
        'tabBetalingen
        '
        Me.tabBetalingen.Controls.Add(Me.gridControlBetalingen)
        Me.tabBetalingen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabBetalingen.Name = "tabBetalingen"
        Me.tabBetalingen.Size = New System.Drawing.Size(466, 274)
        Me.tabBetalingen.Text = "Bestaande betalingen"
        '
        'gridControlBetalingen
        '
        Me.gridControlBetalingen.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gridControlBetalingen.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gridControlBetalingen.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gridControlBetalingen.Location = New System.Drawing.Point(0, 0)
        Me.gridControlBetalingen.MainView = Me.GridViewBetalingen
        Me.gridControlBetalingen.Name = "gridControlBetalingen"
        Me.gridControlBetalingen.Size = New System.Drawing.Size(467, 271)
        Me.gridControlBetalingen.TabIndex = 1
        Me.gridControlBetalingen.UseEmbeddedNavigator = True
        Me.gridControlBetalingen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewBetalingen})
        '
        'GridViewBetalingen
        '
        Me.GridViewBetalingen.DetailHeight = 239
        Me.GridViewBetalingen.FixedLineWidth = 1
        Me.GridViewBetalingen.GridControl = Me.gridControlBetalingen
        Me.GridViewBetalingen.Name = "GridViewBetalingen"
        Me.GridViewBetalingen.NewItemRowText = "Klik hier om een nieuw land toe te voegen"
        Me.GridViewBetalingen.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewBetalingen.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewBetalingen.OptionsCustomization.AllowFilter = False
        Me.GridViewBetalingen.OptionsView.ShowGroupPanel = False
        '
        'frmBetalingEindafrekening
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 307)
        Me.Controls.Add(Me.frmBetaling_Fill_Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IconOptions.Icon = CType(resources.GetObject("frmBetalingEindafrekening.IconOptions.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBetalingEindafrekening"
        Me.Text = "Betalingen"
        CType(Me.frmBetaling_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmBetaling_Fill_Panel.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabNieuw.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.txtFactuurnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReferentie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBetaalwijze.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBetaaldatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBetaaldatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBedrag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.txtNogBetalen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBetaald.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotaal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBetalingen.ResumeLayout(False)
        CType(Me.gridControlBetalingen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewBetalingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frmBetaling_Fill_Panel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtReferentie As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbBetaalwijze As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBetaaldatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtNogBetalen As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBetaald As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTotaal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtBedrag As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblFactnummer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtFactuurnummer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabNieuw As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabBetalingen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridControlBetalingen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewBetalingen As DevExpress.XtraGrid.Views.Grid.GridView
End Class
