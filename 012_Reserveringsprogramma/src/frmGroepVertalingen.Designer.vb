<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGroepVertalingen
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroepVertalingen))
        Me.OmschrijvingPanel = New DevExpress.XtraEditors.PanelControl()
        Me.lblNaam = New DevExpress.XtraEditors.LabelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetJan = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetFeb = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetMrt = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetApr = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetMei = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetJun = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetDec = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetNov = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetOkt = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetSep = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetAug = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTargetJul = New DevExpress.XtraEditors.CalcEdit()
        Me.ToggleSwitch1 = New DevExpress.XtraEditors.ToggleSwitch()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.CheckedListBoxControl1 = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingPanel.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        CType(Me.txtTargetJan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetFeb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetMrt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetApr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetMei.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetJun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetDec.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetNov.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetOkt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetSep.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetAug.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetJul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToggleSwitch1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckedListBoxControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OmschrijvingPanel
        '
        Me.OmschrijvingPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingPanel.Controls.Add(Me.lblNaam)
        Me.OmschrijvingPanel.Controls.Add(Me.txtOmschrijving)
        Me.OmschrijvingPanel.Location = New System.Drawing.Point(19, 24)
        Me.OmschrijvingPanel.Name = "OmschrijvingPanel"
        Me.OmschrijvingPanel.Size = New System.Drawing.Size(338, 32)
        Me.OmschrijvingPanel.TabIndex = 15
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(3, 5)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(31, 13)
        Me.lblNaam.TabIndex = 6
        Me.lblNaam.Text = "Naam:"
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Location = New System.Drawing.Point(105, 5)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Properties.MaxLength = 50
        Me.txtOmschrijving.Size = New System.Drawing.Size(223, 20)
        Me.txtOmschrijving.TabIndex = 7
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(12, 12)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage5
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(353, 83)
        Me.tabOmschrijvingen.TabIndex = 14
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage5})
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(351, 58)
        Me.XtraTabPage5.Text = "Nederland"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.Location = New System.Drawing.Point(567, 302)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 16
        Me.btnAnnuleren.Text = "&Annuleren"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(486, 302)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 17
        Me.btnOk.Text = "&Ok"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(27, 146)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl1.TabIndex = 8
        Me.LabelControl1.Text = "Target Jan."
        '
        'txtTargetJan
        '
        Me.txtTargetJan.Location = New System.Drawing.Point(108, 144)
        Me.txtTargetJan.Name = "txtTargetJan"
        Me.txtTargetJan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetJan.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetJan.Properties.MaxLength = 50
        Me.txtTargetJan.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetJan.TabIndex = 18
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(27, 170)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl2.TabIndex = 19
        Me.LabelControl2.Text = "Target Feb."
        '
        'txtTargetFeb
        '
        Me.txtTargetFeb.Location = New System.Drawing.Point(108, 168)
        Me.txtTargetFeb.Name = "txtTargetFeb"
        Me.txtTargetFeb.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetFeb.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetFeb.Properties.MaxLength = 50
        Me.txtTargetFeb.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetFeb.TabIndex = 20
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(27, 193)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(55, 13)
        Me.LabelControl3.TabIndex = 21
        Me.LabelControl3.Text = "Target Mrt."
        '
        'txtTargetMrt
        '
        Me.txtTargetMrt.Location = New System.Drawing.Point(108, 191)
        Me.txtTargetMrt.Name = "txtTargetMrt"
        Me.txtTargetMrt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetMrt.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetMrt.Properties.MaxLength = 50
        Me.txtTargetMrt.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetMrt.TabIndex = 22
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(27, 216)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl4.TabIndex = 23
        Me.LabelControl4.Text = "Target Apr."
        '
        'txtTargetApr
        '
        Me.txtTargetApr.Location = New System.Drawing.Point(108, 214)
        Me.txtTargetApr.Name = "txtTargetApr"
        Me.txtTargetApr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetApr.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetApr.Properties.MaxLength = 50
        Me.txtTargetApr.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetApr.TabIndex = 24
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(27, 239)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(55, 13)
        Me.LabelControl5.TabIndex = 25
        Me.LabelControl5.Text = "Target Mei."
        '
        'txtTargetMei
        '
        Me.txtTargetMei.Location = New System.Drawing.Point(108, 237)
        Me.txtTargetMei.Name = "txtTargetMei"
        Me.txtTargetMei.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetMei.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetMei.Properties.MaxLength = 50
        Me.txtTargetMei.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetMei.TabIndex = 26
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(27, 263)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl6.TabIndex = 27
        Me.LabelControl6.Text = "Target Jun."
        '
        'txtTargetJun
        '
        Me.txtTargetJun.Location = New System.Drawing.Point(108, 261)
        Me.txtTargetJun.Name = "txtTargetJun"
        Me.txtTargetJun.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetJun.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetJun.Properties.MaxLength = 50
        Me.txtTargetJun.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetJun.TabIndex = 28
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(207, 263)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl7.TabIndex = 39
        Me.LabelControl7.Text = "Target Dec."
        '
        'txtTargetDec
        '
        Me.txtTargetDec.Location = New System.Drawing.Point(287, 261)
        Me.txtTargetDec.Name = "txtTargetDec"
        Me.txtTargetDec.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetDec.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetDec.Properties.MaxLength = 50
        Me.txtTargetDec.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetDec.TabIndex = 40
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(207, 239)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl8.TabIndex = 37
        Me.LabelControl8.Text = "Target Nov."
        '
        'txtTargetNov
        '
        Me.txtTargetNov.Location = New System.Drawing.Point(287, 237)
        Me.txtTargetNov.Name = "txtTargetNov"
        Me.txtTargetNov.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetNov.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetNov.Properties.MaxLength = 50
        Me.txtTargetNov.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetNov.TabIndex = 38
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(207, 216)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl9.TabIndex = 35
        Me.LabelControl9.Text = "Target Okt."
        '
        'txtTargetOkt
        '
        Me.txtTargetOkt.Location = New System.Drawing.Point(287, 214)
        Me.txtTargetOkt.Name = "txtTargetOkt"
        Me.txtTargetOkt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetOkt.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetOkt.Properties.MaxLength = 50
        Me.txtTargetOkt.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetOkt.TabIndex = 36
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(207, 193)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl10.TabIndex = 33
        Me.LabelControl10.Text = "Target Sep."
        '
        'txtTargetSep
        '
        Me.txtTargetSep.Location = New System.Drawing.Point(287, 191)
        Me.txtTargetSep.Name = "txtTargetSep"
        Me.txtTargetSep.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetSep.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetSep.Properties.MaxLength = 50
        Me.txtTargetSep.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetSep.TabIndex = 34
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(207, 170)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl11.TabIndex = 31
        Me.LabelControl11.Text = "Target Aug."
        '
        'txtTargetAug
        '
        Me.txtTargetAug.Location = New System.Drawing.Point(287, 168)
        Me.txtTargetAug.Name = "txtTargetAug"
        Me.txtTargetAug.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetAug.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetAug.Properties.MaxLength = 50
        Me.txtTargetAug.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetAug.TabIndex = 32
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(207, 146)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl12.TabIndex = 29
        Me.LabelControl12.Text = "Target Jul."
        '
        'txtTargetJul
        '
        Me.txtTargetJul.Location = New System.Drawing.Point(287, 144)
        Me.txtTargetJul.Name = "txtTargetJul"
        Me.txtTargetJul.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTargetJul.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtTargetJul.Properties.MaxLength = 50
        Me.txtTargetJul.Size = New System.Drawing.Size(84, 20)
        Me.txtTargetJul.TabIndex = 30
        '
        'ToggleSwitch1
        '
        Me.ToggleSwitch1.Location = New System.Drawing.Point(108, 115)
        Me.ToggleSwitch1.Margin = New System.Windows.Forms.Padding(2)
        Me.ToggleSwitch1.Name = "ToggleSwitch1"
        Me.ToggleSwitch1.Properties.OffText = "Off"
        Me.ToggleSwitch1.Properties.OnText = "On"
        Me.ToggleSwitch1.Size = New System.Drawing.Size(264, 18)
        Me.ToggleSwitch1.TabIndex = 41
        '
        'LabelControl13
        '
        Me.LabelControl13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelControl13.Location = New System.Drawing.Point(13, 308)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl13.TabIndex = 42
        Me.LabelControl13.Text = "Naam:"
        '
        'CheckedListBoxControl1
        '
        Me.CheckedListBoxControl1.Location = New System.Drawing.Point(391, 29)
        Me.CheckedListBoxControl1.Name = "CheckedListBoxControl1"
        Me.CheckedListBoxControl1.Size = New System.Drawing.Size(251, 267)
        Me.CheckedListBoxControl1.TabIndex = 43
        '
        'LabelControl14
        '
        Me.LabelControl14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelControl14.Location = New System.Drawing.Point(391, 10)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(227, 13)
        Me.LabelControl14.TabIndex = 44
        Me.LabelControl14.Text = "Gekoppelde groepen voor eigenaren omgeving "
        '
        'frmGroepVertalingen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 334)
        Me.Controls.Add(Me.LabelControl14)
        Me.Controls.Add(Me.CheckedListBoxControl1)
        Me.Controls.Add(Me.LabelControl13)
        Me.Controls.Add(Me.ToggleSwitch1)
        Me.Controls.Add(Me.LabelControl7)
        Me.Controls.Add(Me.txtTargetDec)
        Me.Controls.Add(Me.LabelControl8)
        Me.Controls.Add(Me.txtTargetNov)
        Me.Controls.Add(Me.LabelControl9)
        Me.Controls.Add(Me.txtTargetOkt)
        Me.Controls.Add(Me.LabelControl10)
        Me.Controls.Add(Me.txtTargetSep)
        Me.Controls.Add(Me.LabelControl11)
        Me.Controls.Add(Me.txtTargetAug)
        Me.Controls.Add(Me.LabelControl12)
        Me.Controls.Add(Me.txtTargetJul)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.txtTargetJun)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.txtTargetMei)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.txtTargetApr)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.txtTargetMrt)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.txtTargetFeb)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.OmschrijvingPanel)
        Me.Controls.Add(Me.tabOmschrijvingen)
        Me.Controls.Add(Me.txtTargetJan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IconOptions.Icon = CType(resources.GetObject("frmGroepVertalingen.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmGroepVertalingen"
        Me.Text = "Bewerk groep"
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingPanel.ResumeLayout(False)
        Me.OmschrijvingPanel.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        CType(Me.txtTargetJan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetFeb.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetMrt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetApr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetMei.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetJun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetDec.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetNov.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetOkt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetSep.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetAug.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetJul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToggleSwitch1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckedListBoxControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OmschrijvingPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtOmschrijving As DevExpress.XtraEditors.TextEdit
    Friend WithEvents tabOmschrijvingen As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetJan As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetFeb As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetMrt As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetApr As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetMei As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetJun As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetDec As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetNov As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetOkt As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetSep As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetAug As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetJul As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents ToggleSwitch1 As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckedListBoxControl1 As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
End Class
