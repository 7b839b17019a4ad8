<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class usrLayoutBriefEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            varInViewUpdate = True
            If components IsNot Nothing Then
                components.Dispose()
            End If
            If varController IsNot Nothing Then
                varController?.RemoveObserver(Me)
                varController.Dispose()
            End If
            If _MandrillController IsNot Nothing Then
                _MandrillController?.Dispose()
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
        Me.gpActie = New DevExpress.XtraEditors.GroupControl()
        Me.chkUseForOnlineAcceptanceTerms = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMeesturenBijLayout = New DevExpress.XtraEditors.LabelControl()
        Me.lblType = New DevExpress.XtraEditors.LabelControl()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.OmschrijvingPanel = New DevExpress.XtraEditors.PanelControl()
        Me.lblMandrillTemplate = New DevExpress.XtraEditors.LabelControl()
        Me.cmbMandrillTemplate = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtOnderwerp = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtEmailBericht = New DevExpress.XtraRichEdit.RichEditControl()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.TextEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbMeesturenBijLayout = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        CType(Me.gpActie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpActie.SuspendLayout()
        CType(Me.chkUseForOnlineAcceptanceTerms.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        Me.XtraTabPage5.SuspendLayout()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingPanel.SuspendLayout()
        CType(Me.cmbMandrillTemplate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOnderwerp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMeesturenBijLayout.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpActie
        '
        Me.gpActie.Controls.Add(Me.chkUseForOnlineAcceptanceTerms)
        Me.gpActie.Controls.Add(Me.lblMeesturenBijLayout)
        Me.gpActie.Controls.Add(Me.lblType)
        Me.gpActie.Controls.Add(Me.tabOmschrijvingen)
        Me.gpActie.Controls.Add(Me.txtNaam)
        Me.gpActie.Controls.Add(Me.LabelNaam)
        Me.gpActie.Controls.Add(Me.TextEdit1)
        Me.gpActie.Controls.Add(Me.cmbMeesturenBijLayout)
        Me.gpActie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gpActie.Location = New System.Drawing.Point(0, 0)
        Me.gpActie.Name = "gpActie"
        Me.gpActie.Size = New System.Drawing.Size(1024, 610)
        Me.gpActie.TabIndex = 0
        Me.gpActie.Text = "Actie"
        '
        'chkUseForOnlineAcceptanceTerms
        '
        Me.chkUseForOnlineAcceptanceTerms.Location = New System.Drawing.Point(499, 60)
        Me.chkUseForOnlineAcceptanceTerms.Name = "chkUseForOnlineAcceptanceTerms"
        Me.chkUseForOnlineAcceptanceTerms.Properties.Caption = "Gebruiken voor algemene voorwaarden online boeken"
        Me.chkUseForOnlineAcceptanceTerms.Size = New System.Drawing.Size(511, 20)
        Me.chkUseForOnlineAcceptanceTerms.TabIndex = 12
        '
        'lblMeesturenBijLayout
        '
        Me.lblMeesturenBijLayout.Location = New System.Drawing.Point(388, 35)
        Me.lblMeesturenBijLayout.Name = "lblMeesturenBijLayout"
        Me.lblMeesturenBijLayout.Size = New System.Drawing.Size(102, 13)
        Me.lblMeesturenBijLayout.TabIndex = 8
        Me.lblMeesturenBijLayout.Text = "Meesturen bij layout:"
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(15, 63)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(28, 13)
        Me.lblType.TabIndex = 6
        Me.lblType.Text = "Type:"
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(15, 88)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage5
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(995, 517)
        Me.tabOmschrijvingen.TabIndex = 5
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage5})
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.OmschrijvingPanel)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(993, 492)
        Me.XtraTabPage5.Text = "Nederland"
        '
        'OmschrijvingPanel
        '
        Me.OmschrijvingPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OmschrijvingPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingPanel.Controls.Add(Me.lblMandrillTemplate)
        Me.OmschrijvingPanel.Controls.Add(Me.cmbMandrillTemplate)
        Me.OmschrijvingPanel.Controls.Add(Me.txtOnderwerp)
        Me.OmschrijvingPanel.Controls.Add(Me.LabelControl1)
        Me.OmschrijvingPanel.Controls.Add(Me.txtEmailBericht)
        Me.OmschrijvingPanel.Controls.Add(Me.WebBrowser1)
        Me.OmschrijvingPanel.Location = New System.Drawing.Point(3, 3)
        Me.OmschrijvingPanel.Name = "OmschrijvingPanel"
        Me.OmschrijvingPanel.Size = New System.Drawing.Size(983, 483)
        Me.OmschrijvingPanel.TabIndex = 6
        '
        'lblMandrillTemplate
        '
        Me.lblMandrillTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMandrillTemplate.Location = New System.Drawing.Point(560, 12)
        Me.lblMandrillTemplate.Name = "lblMandrillTemplate"
        Me.lblMandrillTemplate.Size = New System.Drawing.Size(85, 13)
        Me.lblMandrillTemplate.TabIndex = 20
        Me.lblMandrillTemplate.Text = "Mandrill template:"
        '
        'cmbMandrillTemplate
        '
        Me.cmbMandrillTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMandrillTemplate.Location = New System.Drawing.Point(659, 9)
        Me.cmbMandrillTemplate.Name = "cmbMandrillTemplate"
        Me.cmbMandrillTemplate.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbMandrillTemplate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbMandrillTemplate.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbMandrillTemplate.Size = New System.Drawing.Size(310, 20)
        Me.cmbMandrillTemplate.TabIndex = 21
        '
        'txtOnderwerp
        '
        Me.txtOnderwerp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOnderwerp.Location = New System.Drawing.Point(78, 9)
        Me.txtOnderwerp.Name = "txtOnderwerp"
        Me.txtOnderwerp.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtOnderwerp.Size = New System.Drawing.Size(471, 20)
        Me.txtOnderwerp.TabIndex = 11
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(14, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl1.TabIndex = 10
        Me.LabelControl1.Text = "Onderwerp:"
        '
        'txtEmailBericht
        '
        Me.txtEmailBericht.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtEmailBericht.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtEmailBericht.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.txtEmailBericht.Location = New System.Drawing.Point(3, 35)
        Me.txtEmailBericht.Name = "txtEmailBericht"
        Me.txtEmailBericht.Options.DocumentSaveOptions.CurrentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.txtEmailBericht.Options.DocumentSaveOptions.DefaultFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.txtEmailBericht.Size = New System.Drawing.Size(977, 442)
        Me.txtEmailBericht.TabIndex = 19
        Me.txtEmailBericht.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(3, 35)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(980, 442)
        Me.WebBrowser1.TabIndex = 22
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(126, 36)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Size = New System.Drawing.Size(204, 20)
        Me.txtNaam.TabIndex = 3
        '
        'LabelNaam
        '
        Me.LabelNaam.Location = New System.Drawing.Point(15, 37)
        Me.LabelNaam.Name = "LabelNaam"
        Me.LabelNaam.Size = New System.Drawing.Size(31, 13)
        Me.LabelNaam.TabIndex = 2
        Me.LabelNaam.Text = "Naam:"
        '
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(126, 62)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.TextEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TextEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.TextEdit1.Size = New System.Drawing.Size(204, 20)
        Me.TextEdit1.TabIndex = 7
        '
        'cmbMeesturenBijLayout
        '
        Me.cmbMeesturenBijLayout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMeesturenBijLayout.Location = New System.Drawing.Point(499, 34)
        Me.cmbMeesturenBijLayout.Name = "cmbMeesturenBijLayout"
        Me.cmbMeesturenBijLayout.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbMeesturenBijLayout.Size = New System.Drawing.Size(511, 20)
        Me.cmbMeesturenBijLayout.TabIndex = 9
        '
        'usrLayoutBriefEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gpActie)
        Me.Name = "usrLayoutBriefEditor"
        Me.Size = New System.Drawing.Size(1024, 610)
        CType(Me.gpActie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpActie.ResumeLayout(False)
        Me.gpActie.PerformLayout()
        CType(Me.chkUseForOnlineAcceptanceTerms.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        Me.XtraTabPage5.ResumeLayout(False)
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingPanel.ResumeLayout(False)
        Me.OmschrijvingPanel.PerformLayout()
        CType(Me.cmbMandrillTemplate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOnderwerp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMeesturenBijLayout.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gpActie As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents OmschrijvingPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents tabOmschrijvingen As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtEmailBericht As DevExpress.XtraRichEdit.RichEditControl

    Friend WithEvents lblType As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblMeesturenBijLayout As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtOnderwerp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMeesturenBijLayout As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents chkUseForOnlineAcceptanceTerms As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblMandrillTemplate As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMandrillTemplate As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents WebBrowser1 As Windows.Forms.WebBrowser
End Class
