<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        RemoveHandler DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider.GetErrorIcon, AddressOf DxErrorProvider1_GetErrorIcon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailInstellingen))
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabEmail = New DevExpress.XtraTab.XtraTabPage()
        Me.btnEmailTest = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.chkInNameOf = New DevExpress.XtraEditors.CheckEdit()
        Me.chkUseGarrofenSmtp = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSmtpWachtwoord = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSmptGebruiker = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSmtpServer = New DevExpress.XtraEditors.TextEdit()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.chkBcc = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMailAdres = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMailNaam = New DevExpress.XtraEditors.TextEdit()
        Me.tabMailchimp = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.txtMailchimpTransactionalAPIKey = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.btnSyncUitvoeren = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMailchimpApiKeyMarketing = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMailchimpAudience = New DevExpress.XtraEditors.LookUpEdit()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabEmail.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.chkInNameOf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUseGarrofenSmtp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSmtpWachtwoord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSmptGebruiker.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSmtpServer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.chkBcc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMailAdres.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMailNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMailchimp.SuspendLayout()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.txtMailchimpTransactionalAPIKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.txtMailchimpApiKeyMarketing.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMailchimpAudience.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 12)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabEmail
        Me.XtraTabControl1.Size = New System.Drawing.Size(681, 512)
        Me.XtraTabControl1.TabIndex = 0
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabEmail, Me.tabMailchimp})
        '
        'tabEmail
        '
        Me.tabEmail.Controls.Add(Me.btnEmailTest)
        Me.tabEmail.Controls.Add(Me.GroupControl3)
        Me.tabEmail.Controls.Add(Me.GroupControl2)
        Me.tabEmail.Name = "tabEmail"
        Me.tabEmail.Size = New System.Drawing.Size(674, 490)
        Me.tabEmail.Text = "E-mail instellingen"
        '
        'btnEmailTest
        '
        Me.btnEmailTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmailTest.Location = New System.Drawing.Point(245, 454)
        Me.btnEmailTest.Name = "btnEmailTest"
        Me.btnEmailTest.Size = New System.Drawing.Size(151, 23)
        Me.btnEmailTest.TabIndex = 10
        Me.btnEmailTest.Text = "&Test mail settings"
        '
        'GroupControl3
        '
        Me.GroupControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupControl3.Controls.Add(Me.chkInNameOf)
        Me.GroupControl3.Controls.Add(Me.chkUseGarrofenSmtp)
        Me.GroupControl3.Controls.Add(Me.LabelControl7)
        Me.GroupControl3.Controls.Add(Me.txtSmtpWachtwoord)
        Me.GroupControl3.Controls.Add(Me.LabelControl5)
        Me.GroupControl3.Controls.Add(Me.txtSmptGebruiker)
        Me.GroupControl3.Controls.Add(Me.LabelControl6)
        Me.GroupControl3.Controls.Add(Me.txtSmtpServer)
        Me.GroupControl3.Location = New System.Drawing.Point(3, 124)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(661, 324)
        Me.GroupControl3.TabIndex = 9
        Me.GroupControl3.Text = "Server informatie:"
        '
        'chkInNameOf
        '
        Me.chkInNameOf.Location = New System.Drawing.Point(116, 134)
        Me.chkInNameOf.Name = "chkInNameOf"
        Me.chkInNameOf.Properties.Caption = "noreply@garrofen.nl als afzender bij Garrofen SMTP (verlaagt spamscore)"
        Me.chkInNameOf.Size = New System.Drawing.Size(414, 20)
        Me.chkInNameOf.TabIndex = 12
        '
        'chkUseGarrofenSmtp
        '
        Me.chkUseGarrofenSmtp.Location = New System.Drawing.Point(116, 109)
        Me.chkUseGarrofenSmtp.Name = "chkUseGarrofenSmtp"
        Me.chkUseGarrofenSmtp.Properties.Caption = "Garrofen SMTP Gebruiken"
        Me.chkUseGarrofenSmtp.Size = New System.Drawing.Size(262, 20)
        Me.chkUseGarrofenSmtp.TabIndex = 9
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(14, 86)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl7.TabIndex = 8
        Me.LabelControl7.Text = "Wachtwoord:"
        '
        'txtSmtpWachtwoord
        '
        Me.txtSmtpWachtwoord.Location = New System.Drawing.Point(116, 83)
        Me.txtSmtpWachtwoord.Name = "txtSmtpWachtwoord"
        Me.txtSmtpWachtwoord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSmtpWachtwoord.Size = New System.Drawing.Size(401, 20)
        Me.txtSmtpWachtwoord.TabIndex = 9
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(14, 60)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Gebruikersnaam:"
        '
        'txtSmptGebruiker
        '
        Me.txtSmptGebruiker.Location = New System.Drawing.Point(116, 57)
        Me.txtSmptGebruiker.Name = "txtSmptGebruiker"
        Me.txtSmptGebruiker.Size = New System.Drawing.Size(401, 20)
        Me.txtSmptGebruiker.TabIndex = 7
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(14, 34)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl6.TabIndex = 4
        Me.LabelControl6.Text = "SMTP Server:"
        '
        'txtSmtpServer
        '
        Me.txtSmtpServer.Location = New System.Drawing.Point(116, 31)
        Me.txtSmtpServer.Name = "txtSmtpServer"
        Me.txtSmtpServer.Size = New System.Drawing.Size(401, 20)
        Me.txtSmtpServer.TabIndex = 5
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.Controls.Add(Me.chkBcc)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Controls.Add(Me.txtMailAdres)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Controls.Add(Me.txtMailNaam)
        Me.GroupControl2.Location = New System.Drawing.Point(3, 6)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(661, 315)
        Me.GroupControl2.TabIndex = 8
        Me.GroupControl2.Text = "Gebruikers informatie"
        '
        'chkBcc
        '
        Me.chkBcc.Location = New System.Drawing.Point(116, 84)
        Me.chkBcc.Name = "chkBcc"
        Me.chkBcc.Properties.Caption = "BCC naar eigen e-mail adres"
        Me.chkBcc.Size = New System.Drawing.Size(378, 20)
        Me.chkBcc.TabIndex = 8
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(14, 60)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(62, 13)
        Me.LabelControl4.TabIndex = 6
        Me.LabelControl4.Text = "E-mail adres:"
        '
        'txtMailAdres
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtMailAdres, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtMailAdres.Location = New System.Drawing.Point(116, 57)
        Me.txtMailAdres.Name = "txtMailAdres"
        Me.txtMailAdres.Size = New System.Drawing.Size(401, 20)
        Me.txtMailAdres.TabIndex = 7
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(14, 34)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "Uw naam:"
        '
        'txtMailNaam
        '
        Me.txtMailNaam.Location = New System.Drawing.Point(116, 31)
        Me.txtMailNaam.Name = "txtMailNaam"
        Me.txtMailNaam.Size = New System.Drawing.Size(401, 20)
        Me.txtMailNaam.TabIndex = 5
        '
        'tabMailchimp
        '
        Me.tabMailchimp.Controls.Add(Me.GroupControl4)
        Me.tabMailchimp.Controls.Add(Me.GroupControl1)
        Me.tabMailchimp.Name = "tabMailchimp"
        Me.tabMailchimp.Size = New System.Drawing.Size(679, 487)
        Me.tabMailchimp.Text = "Mailchimp"
        '
        'GroupControl4
        '
        Me.GroupControl4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupControl4.Controls.Add(Me.txtMailchimpTransactionalAPIKey)
        Me.GroupControl4.Controls.Add(Me.LabelControl9)
        Me.GroupControl4.Location = New System.Drawing.Point(6, 121)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(666, 363)
        Me.GroupControl4.TabIndex = 11
        Me.GroupControl4.Text = "Mailchimp transactional"
        '
        'txtMailchimpTransactionalAPIKey
        '
        Me.txtMailchimpTransactionalAPIKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMailchimpTransactionalAPIKey.Location = New System.Drawing.Point(129, 37)
        Me.txtMailchimpTransactionalAPIKey.Name = "txtMailchimpTransactionalAPIKey"
        Me.txtMailchimpTransactionalAPIKey.Size = New System.Drawing.Size(401, 20)
        Me.txtMailchimpTransactionalAPIKey.TabIndex = 7
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(27, 40)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl9.TabIndex = 6
        Me.LabelControl9.Text = "API Key:"
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.btnSyncUitvoeren)
        Me.GroupControl1.Controls.Add(Me.LabelControl8)
        Me.GroupControl1.Controls.Add(Me.txtMailchimpApiKeyMarketing)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.txtMailchimpAudience)
        Me.GroupControl1.Location = New System.Drawing.Point(6, 10)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(666, 105)
        Me.GroupControl1.TabIndex = 10
        Me.GroupControl1.Text = "Mailchimp marketing"
        '
        'btnSyncUitvoeren
        '
        Me.btnSyncUitvoeren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSyncUitvoeren.Location = New System.Drawing.Point(564, 60)
        Me.btnSyncUitvoeren.Name = "btnSyncUitvoeren"
        Me.btnSyncUitvoeren.Size = New System.Drawing.Size(75, 23)
        Me.btnSyncUitvoeren.TabIndex = 12
        Me.btnSyncUitvoeren.Text = "Syncen"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(27, 66)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl8.TabIndex = 10
        Me.LabelControl8.Text = "Audience"
        '
        'txtMailchimpApiKeyMarketing
        '
        Me.txtMailchimpApiKeyMarketing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMailchimpApiKeyMarketing.Location = New System.Drawing.Point(129, 37)
        Me.txtMailchimpApiKeyMarketing.Name = "txtMailchimpApiKeyMarketing"
        Me.txtMailchimpApiKeyMarketing.Size = New System.Drawing.Size(401, 20)
        Me.txtMailchimpApiKeyMarketing.TabIndex = 7
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(27, 40)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl1.TabIndex = 6
        Me.LabelControl1.Text = "API Key:"
        '
        'txtMailchimpAudience
        '
        Me.txtMailchimpAudience.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMailchimpAudience.Location = New System.Drawing.Point(129, 63)
        Me.txtMailchimpAudience.Name = "txtMailchimpAudience"
        Me.txtMailchimpAudience.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMailchimpAudience.Properties.NullText = ""
        Me.txtMailchimpAudience.Properties.PopupSizeable = False
        Me.txtMailchimpAudience.Size = New System.Drawing.Size(401, 20)
        Me.txtMailchimpAudience.TabIndex = 11
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(537, 530)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "&Ok"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.Location = New System.Drawing.Point(618, 530)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 4
        Me.btnAnnuleren.Text = "&Annuleren"
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'frmEmailInstellingen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 565)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("frmEmailInstellingen.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmEmailInstellingen"
        Me.Text = "Email instellingen"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabEmail.ResumeLayout(False)
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.chkInNameOf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUseGarrofenSmtp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSmtpWachtwoord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSmptGebruiker.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSmtpServer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.chkBcc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMailAdres.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMailNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMailchimp.ResumeLayout(False)
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.txtMailchimpTransactionalAPIKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.txtMailchimpApiKeyMarketing.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMailchimpAudience.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tabEmail As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnEmailTest As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSmtpWachtwoord As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSmptGebruiker As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSmtpServer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMailAdres As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMailNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents chkBcc As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkUseGarrofenSmtp As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkInNameOf As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents tabMailchimp As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtMailchimpTransactionalAPIKey As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtMailchimpApiKeyMarketing As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMailchimpAudience As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents btnSyncUitvoeren As DevExpress.XtraEditors.SimpleButton
End Class
