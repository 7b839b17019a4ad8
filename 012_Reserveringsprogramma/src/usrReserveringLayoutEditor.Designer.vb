<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class usrReserveringLayoutEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
            If varController IsNot Nothing Then
                varController.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
            End If

            If _MandrillController IsNot Nothing Then
                CType(_MandrillController, IDisposable)?.Dispose()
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
        Me.lblCancellationReason = New DevExpress.XtraEditors.LabelControl()
        Me.chkGeenBijlage = New DevExpress.XtraEditors.CheckEdit()
        Me.lblLayoutType = New DevExpress.XtraEditors.LabelControl()
        Me.OmschrijvingPanel = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabLayout = New DevExpress.XtraTab.XtraTabPage()
        Me.DocumentViewer1 = New DevExpress.XtraPrinting.Preview.DocumentViewer()
        Me.tabEmail = New DevExpress.XtraTab.XtraTabPage()
        Me.lblMandrillTemplate = New DevExpress.XtraEditors.LabelControl()
        Me.cmbMandrillTemplate = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtEmailBericht = New DevExpress.XtraRichEdit.RichEditControl()
        Me.lblBericht = New DevExpress.XtraEditors.LabelControl()
        Me.txtEmailOnderwerp = New DevExpress.XtraEditors.TextEdit()
        Me.lblOnderwerp = New DevExpress.XtraEditors.LabelControl()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.txtLayouttype = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.txtCancellationReason = New DevExpress.XtraEditors.TokenEdit()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        CType(Me.gpActie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpActie.SuspendLayout()
        CType(Me.chkGeenBijlage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingPanel.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabLayout.SuspendLayout()
        Me.tabEmail.SuspendLayout()
        CType(Me.cmbMandrillTemplate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailOnderwerp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLayouttype.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCancellationReason.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpActie
        '
        Me.gpActie.Controls.Add(Me.lblCancellationReason)
        Me.gpActie.Controls.Add(Me.chkGeenBijlage)
        Me.gpActie.Controls.Add(Me.lblLayoutType)
        Me.gpActie.Controls.Add(Me.OmschrijvingPanel)
        Me.gpActie.Controls.Add(Me.tabOmschrijvingen)
        Me.gpActie.Controls.Add(Me.txtNaam)
        Me.gpActie.Controls.Add(Me.LabelNaam)
        Me.gpActie.Controls.Add(Me.txtLayouttype)
        Me.gpActie.Controls.Add(Me.txtCancellationReason)
        Me.gpActie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gpActie.Location = New System.Drawing.Point(0, 0)
        Me.gpActie.Name = "gpActie"
        Me.gpActie.Size = New System.Drawing.Size(1024, 610)
        Me.gpActie.TabIndex = 0
        Me.gpActie.Text = "Layout"
        '
        'lblCancellationReason
        '
        Me.lblCancellationReason.Location = New System.Drawing.Point(349, 39)
        Me.lblCancellationReason.Name = "lblCancellationReason"
        Me.lblCancellationReason.Size = New System.Drawing.Size(98, 13)
        Me.lblCancellationReason.TabIndex = 11
        Me.lblCancellationReason.Text = "Annulering redenen:"
        '
        'chkGeenBijlage
        '
        Me.chkGeenBijlage.Location = New System.Drawing.Point(349, 62)
        Me.chkGeenBijlage.Name = "chkGeenBijlage"
        Me.chkGeenBijlage.Properties.Caption = "Niet als bijlage meesturen"
        Me.chkGeenBijlage.Size = New System.Drawing.Size(166, 20)
        Me.chkGeenBijlage.TabIndex = 9
        '
        'lblLayoutType
        '
        Me.lblLayoutType.Location = New System.Drawing.Point(15, 63)
        Me.lblLayoutType.Name = "lblLayoutType"
        Me.lblLayoutType.Size = New System.Drawing.Size(62, 13)
        Me.lblLayoutType.TabIndex = 7
        Me.lblLayoutType.Text = "Layout type:"
        '
        'OmschrijvingPanel
        '
        Me.OmschrijvingPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingPanel.Controls.Add(Me.XtraTabControl1)
        Me.OmschrijvingPanel.Location = New System.Drawing.Point(19, 103)
        Me.OmschrijvingPanel.Name = "OmschrijvingPanel"
        Me.OmschrijvingPanel.Size = New System.Drawing.Size(980, 460)
        Me.OmschrijvingPanel.TabIndex = 6
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabLayout
        Me.XtraTabControl1.Size = New System.Drawing.Size(980, 460)
        Me.XtraTabControl1.TabIndex = 9
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabLayout, Me.tabEmail})
        '
        'tabLayout
        '
        Me.tabLayout.Controls.Add(Me.DocumentViewer1)
        Me.tabLayout.Name = "tabLayout"
        Me.tabLayout.Size = New System.Drawing.Size(978, 435)
        Me.tabLayout.Text = "Layout"
        '
        'DocumentViewer1
        '
        Me.DocumentViewer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DocumentViewer1.HorizontalScrollBarVisibility = DevExpress.XtraEditors.ViewInfo.ScrollBarVisibility.Visible
        Me.DocumentViewer1.IsMetric = True
        Me.DocumentViewer1.Location = New System.Drawing.Point(3, 3)
        Me.DocumentViewer1.Name = "DocumentViewer1"
        Me.DocumentViewer1.Size = New System.Drawing.Size(968, 426)
        Me.DocumentViewer1.TabIndex = 0
        Me.DocumentViewer1.VerticalScrollBarVisibility = DevExpress.XtraEditors.ViewInfo.ScrollBarVisibility.Visible
        '
        'tabEmail
        '
        Me.tabEmail.Controls.Add(Me.WebBrowser1)
        Me.tabEmail.Controls.Add(Me.lblMandrillTemplate)
        Me.tabEmail.Controls.Add(Me.cmbMandrillTemplate)
        Me.tabEmail.Controls.Add(Me.txtEmailBericht)
        Me.tabEmail.Controls.Add(Me.lblBericht)
        Me.tabEmail.Controls.Add(Me.txtEmailOnderwerp)
        Me.tabEmail.Controls.Add(Me.lblOnderwerp)
        Me.tabEmail.Name = "tabEmail"
        Me.tabEmail.Size = New System.Drawing.Size(978, 435)
        Me.tabEmail.Text = "Email"
        '
        'lblMandrillTemplate
        '
        Me.lblMandrillTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMandrillTemplate.Location = New System.Drawing.Point(541, 21)
        Me.lblMandrillTemplate.Name = "lblMandrillTemplate"
        Me.lblMandrillTemplate.Size = New System.Drawing.Size(85, 13)
        Me.lblMandrillTemplate.TabIndex = 22
        Me.lblMandrillTemplate.Text = "Mandrill template:"
        '
        'cmbMandrillTemplate
        '
        Me.cmbMandrillTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMandrillTemplate.Location = New System.Drawing.Point(640, 18)
        Me.cmbMandrillTemplate.Name = "cmbMandrillTemplate"
        Me.cmbMandrillTemplate.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMandrillTemplate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbMandrillTemplate.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbMandrillTemplate.Size = New System.Drawing.Size(310, 20)
        Me.cmbMandrillTemplate.TabIndex = 23
        '
        'txtEmailBericht
        '
        Me.txtEmailBericht.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtEmailBericht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailBericht.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.txtEmailBericht.Location = New System.Drawing.Point(116, 44)
        Me.txtEmailBericht.Name = "txtEmailBericht"
        Me.txtEmailBericht.Options.DocumentSaveOptions.CurrentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.txtEmailBericht.Options.DocumentSaveOptions.DefaultFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.txtEmailBericht.Size = New System.Drawing.Size(834, 373)
        Me.txtEmailBericht.TabIndex = 17
        '
        'lblBericht
        '
        Me.lblBericht.Location = New System.Drawing.Point(25, 44)
        Me.lblBericht.Name = "lblBericht"
        Me.lblBericht.Size = New System.Drawing.Size(33, 13)
        Me.lblBericht.TabIndex = 16
        Me.lblBericht.Text = "Bericht"
        '
        'txtEmailOnderwerp
        '
        Me.txtEmailOnderwerp.Location = New System.Drawing.Point(116, 18)
        Me.txtEmailOnderwerp.Name = "txtEmailOnderwerp"
        Me.txtEmailOnderwerp.Properties.MaxLength = 255
        Me.txtEmailOnderwerp.Size = New System.Drawing.Size(279, 20)
        Me.txtEmailOnderwerp.TabIndex = 15
        '
        'lblOnderwerp
        '
        Me.lblOnderwerp.Location = New System.Drawing.Point(25, 21)
        Me.lblOnderwerp.Name = "lblOnderwerp"
        Me.lblOnderwerp.Size = New System.Drawing.Size(54, 13)
        Me.lblOnderwerp.TabIndex = 14
        Me.lblOnderwerp.Text = "Onderwerp"
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(15, 99)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage5
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(992, 494)
        Me.tabOmschrijvingen.TabIndex = 5
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage5})
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(990, 469)
        Me.XtraTabPage5.Text = "Nederland"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(126, 36)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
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
        'txtLayouttype
        '
        Me.txtLayouttype.Location = New System.Drawing.Point(126, 62)
        Me.txtLayouttype.Name = "txtLayouttype"
        Me.txtLayouttype.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.txtLayouttype.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtLayouttype.Properties.PopupSizeable = True
        Me.txtLayouttype.Size = New System.Drawing.Size(204, 20)
        Me.txtLayouttype.TabIndex = 8
        '
        'txtCancellationReason
        '
        Me.txtCancellationReason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCancellationReason.Location = New System.Drawing.Point(453, 36)
        Me.txtCancellationReason.Name = "txtCancellationReason"
        Me.txtCancellationReason.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.Manual
        Me.txtCancellationReason.Properties.Separators.AddRange(New String() {","})
        Me.txtCancellationReason.Size = New System.Drawing.Size(553, 20)
        Me.txtCancellationReason.TabIndex = 10
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(116, 44)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(834, 373)
        Me.WebBrowser1.TabIndex = 24
        '
        'usrReserveringLayoutEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gpActie)
        Me.Name = "usrReserveringLayoutEditor"
        Me.Size = New System.Drawing.Size(1024, 610)
        CType(Me.gpActie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpActie.ResumeLayout(False)
        Me.gpActie.PerformLayout()
        CType(Me.chkGeenBijlage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingPanel.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabLayout.ResumeLayout(False)
        Me.tabEmail.ResumeLayout(False)
        Me.tabEmail.PerformLayout()
        CType(Me.cmbMandrillTemplate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailOnderwerp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLayouttype.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCancellationReason.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gpActie As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents OmschrijvingPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents tabOmschrijvingen As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lblLayoutType As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabLayout As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents DocumentViewer1 As DevExpress.XtraPrinting.Preview.DocumentViewer
    Friend WithEvents tabEmail As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtEmailBericht As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents txtEmailOnderwerp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblOnderwerp As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBericht As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtLayouttype As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents chkGeenBijlage As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblCancellationReason As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCancellationReason As DevExpress.XtraEditors.TokenEdit
    Friend WithEvents lblMandrillTemplate As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMandrillTemplate As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
End Class
