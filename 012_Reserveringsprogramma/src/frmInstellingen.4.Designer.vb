Partial Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'LabelControl67
        '
        Me.LabelControl67.Name = "LabelControl67"
        Me.LabelControl67.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl67.TabIndex = 19
        Me.LabelControl67.Text = "Facturen vanaf:"
        '
        'cmbBlokkeringCash
        '
        Me.cmbBlokkeringCash.EditValue = Nothing
        Me.cmbBlokkeringCash.Location = New System.Drawing.Point(138, 234)
        Me.cmbBlokkeringCash.Name = "cmbBlokkeringCash"
        Me.cmbBlokkeringCash.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBlokkeringCash.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBlokkeringCash.Size = New System.Drawing.Size(148, 20)
        Me.cmbBlokkeringCash.TabIndex = 18
        '
        'txtRekeningVerkoop
        '
        Me.txtRekeningVerkoop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRekeningVerkoop.Location = New System.Drawing.Point(138, 190)
        Me.txtRekeningVerkoop.Name = "txtRekeningVerkoop"
        Me.txtRekeningVerkoop.Properties.MaxLength = 255
        Me.txtRekeningVerkoop.Size = New System.Drawing.Size(233, 20)
        Me.txtRekeningVerkoop.TabIndex = 17
        '
        'LabelControl50
        '
        Me.LabelControl50.Location = New System.Drawing.Point(15, 193)
        Me.LabelControl50.Name = "LabelControl50"
        Me.LabelControl50.Size = New System.Drawing.Size(101, 13)
        Me.LabelControl50.TabIndex = 16
        Me.LabelControl50.Text = "RekeningNr verkoop:"
        '
        'txtDagboekVerkoop
        '
        Me.txtDagboekVerkoop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDagboekVerkoop.Location = New System.Drawing.Point(138, 164)
        Me.txtDagboekVerkoop.Name = "txtDagboekVerkoop"
        Me.txtDagboekVerkoop.Properties.MaxLength = 255
        Me.txtDagboekVerkoop.Size = New System.Drawing.Size(233, 20)
        Me.txtDagboekVerkoop.TabIndex = 15
        '
        'LabelControl44
        '
        Me.LabelControl44.Location = New System.Drawing.Point(15, 167)
        Me.LabelControl44.Name = "LabelControl44"
        Me.LabelControl44.Size = New System.Drawing.Size(111, 13)
        Me.LabelControl44.TabIndex = 14
        Me.LabelControl44.Text = "Dagboekcode verkoop:"
        '
        'txtCashAdministratie
        '
        Me.txtCashAdministratie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCashAdministratie.Location = New System.Drawing.Point(138, 137)
        Me.txtCashAdministratie.Name = "txtCashAdministratie"
        Me.txtCashAdministratie.Properties.MaxLength = 255
        Me.txtCashAdministratie.Size = New System.Drawing.Size(233, 20)
        Me.txtCashAdministratie.TabIndex = 13
        '
        'lblYobAdministratie
        '
        Me.lblYobAdministratie.Location = New System.Drawing.Point(15, 140)
        Me.lblYobAdministratie.Name = "lblYobAdministratie"
        Me.lblYobAdministratie.Size = New System.Drawing.Size(66, 13)
        Me.lblYobAdministratie.TabIndex = 12
        Me.lblYobAdministratie.Text = "Administratie:"
        '
        'txtCashWachtwoord
        '
        Me.txtCashWachtwoord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCashWachtwoord.Location = New System.Drawing.Point(138, 109)
        Me.txtCashWachtwoord.Name = "txtCashWachtwoord"
        Me.txtCashWachtwoord.Properties.MaxLength = 255
        Me.txtCashWachtwoord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCashWachtwoord.Size = New System.Drawing.Size(233, 20)
        Me.txtCashWachtwoord.TabIndex = 11
        '
        'LabelControl33
        '
        Me.LabelControl33.Location = New System.Drawing.Point(15, 112)
        Me.LabelControl33.Name = "LabelControl33"
        Me.LabelControl33.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl33.TabIndex = 10
        Me.LabelControl33.Text = "Wachtwoord:"
        '
        'LabelControl34
        '
        Me.LabelControl34.Location = New System.Drawing.Point(15, 86)
        Me.LabelControl34.Name = "LabelControl34"
        Me.LabelControl34.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl34.TabIndex = 8
        Me.LabelControl34.Text = "Email:"
        '
        'txtCashEmail
        '
        Me.txtCashEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCashEmail.Location = New System.Drawing.Point(138, 83)
        Me.txtCashEmail.Name = "txtCashEmail"
        Me.txtCashEmail.Properties.MaxLength = 255
        Me.txtCashEmail.Size = New System.Drawing.Size(233, 20)
        Me.txtCashEmail.TabIndex = 9
        '
        'txtCashRelatie
        '
        Me.txtCashRelatie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCashRelatie.Location = New System.Drawing.Point(138, 57)
        Me.txtCashRelatie.Name = "txtCashRelatie"
        Me.txtCashRelatie.Properties.MaxLength = 255
        Me.txtCashRelatie.Size = New System.Drawing.Size(233, 20)
        Me.txtCashRelatie.TabIndex = 5
        '
        'LabelControl36
        '
        Me.LabelControl36.Location = New System.Drawing.Point(15, 60)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl36.TabIndex = 4
        Me.LabelControl36.Text = "Relatie:"
        '
        'tabNuvopos
        '
        Me.tabNuvopos.Controls.Add(Me.grpInstellingen)
        Me.tabNuvopos.Name = "tabNuvopos"
        Me.tabNuvopos.Size = New System.Drawing.Size(1114, 647)
        Me.tabNuvopos.Text = "Nuvopos"
        '
        'grpInstellingen
        '
        Me.grpInstellingen.Controls.Add(Me.LabelControl51)
        Me.grpInstellingen.Controls.Add(Me.cmbCashRegisterBetalingen)
        Me.grpInstellingen.Controls.Add(Me.NuvoposExportOnCheckinCheckbox)
        Me.grpInstellingen.Controls.Add(Me.NuvoposImportOnCheckoutCheckBox)
        Me.grpInstellingen.Controls.Add(Me.CashRegisterSplitTicketsPerTravelerCheckBox)
        Me.grpInstellingen.Controls.Add(Me.CashRegisterTicketsToNewInvoiceCheckBox)
        Me.grpInstellingen.Controls.Add(Me.chkBedragenVerzamelen)
        Me.grpInstellingen.Controls.Add(Me.txtNuvoposApiUrl)
        Me.grpInstellingen.Controls.Add(Me.LabelControl29)
        Me.grpInstellingen.Controls.Add(Me.LabelControl56)
        Me.grpInstellingen.Controls.Add(Me.txtNuvoposApiKey)
        Me.grpInstellingen.Controls.Add(Me.lblNuvoposApiKey)
        Me.grpInstellingen.Controls.Add(Me.txtTextRegel)
        Me.grpInstellingen.Controls.Add(Me.Panel1LayoutControl1ConvertedLayout)
        Me.grpInstellingen.Location = New System.Drawing.Point(25, 32)
        Me.grpInstellingen.Name = "grpInstellingen"
        Me.grpInstellingen.Size = New System.Drawing.Size(911, 511)
        Me.grpInstellingen.TabIndex = 0
        Me.grpInstellingen.Text = "Instellingen"
        '
        'LabelControl51
        '
        Me.LabelControl51.Location = New System.Drawing.Point(11, 311)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New System.Drawing.Size(116, 13)
        Me.LabelControl51.TabIndex = 42
        Me.LabelControl51.Text = "Betalingen kosten groep"
        '
        'cmbCashRegisterBetalingen
        '
        Me.cmbCashRegisterBetalingen.Location = New System.Drawing.Point(130, 309)
        Me.cmbCashRegisterBetalingen.Name = "cmbCashRegisterBetalingen"
        Me.cmbCashRegisterBetalingen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbCashRegisterBetalingen.Properties.NullText = ""
        Me.cmbCashRegisterBetalingen.Properties.PopupSizeable = False
        Me.cmbCashRegisterBetalingen.Properties.ShowFooter = False
        Me.cmbCashRegisterBetalingen.Properties.ShowHeader = False
        Me.cmbCashRegisterBetalingen.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbCashRegisterBetalingen.Size = New System.Drawing.Size(126, 20)
        Me.cmbCashRegisterBetalingen.TabIndex = 41
        '
        'NuvoposExportOnCheckinCheckbox
        '
        Me.NuvoposExportOnCheckinCheckbox.Location = New System.Drawing.Point(549, 118)
        Me.NuvoposExportOnCheckinCheckbox.Name = "NuvoposExportOnCheckinCheckbox"
        Me.NuvoposExportOnCheckinCheckbox.Properties.Caption = "Nuvopos importeren bij Check-out"
        Me.NuvoposExportOnCheckinCheckbox.Size = New System.Drawing.Size(284, 20)
        Me.NuvoposExportOnCheckinCheckbox.TabIndex = 40
        '
        'NuvoposImportOnCheckoutCheckBox
        '
        Me.NuvoposImportOnCheckoutCheckBox.Location = New System.Drawing.Point(549, 95)
        Me.NuvoposImportOnCheckoutCheckBox.Name = "NuvoposImportOnCheckoutCheckBox"
        Me.NuvoposImportOnCheckoutCheckBox.Properties.Caption = "Nuvopos exporteren bij Check-in"
        Me.NuvoposImportOnCheckoutCheckBox.Size = New System.Drawing.Size(284, 20)
        Me.NuvoposImportOnCheckoutCheckBox.TabIndex = 39
        '
        'CashRegisterSplitTicketsPerTravelerCheckBox
        '
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.Location = New System.Drawing.Point(549, 65)
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.Name = "CashRegisterSplitTicketsPerTravelerCheckBox"
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.Properties.Caption = "Bonnen uit kassa splitsen per reiziger"
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.Size = New System.Drawing.Size(284, 20)
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.TabIndex = 38
        '
        'CashRegisterTicketsToNewInvoiceCheckBox
        '
        Me.CashRegisterTicketsToNewInvoiceCheckBox.Location = New System.Drawing.Point(549, 42)
        Me.CashRegisterTicketsToNewInvoiceCheckBox.Name = "CashRegisterTicketsToNewInvoiceCheckBox"
        Me.CashRegisterTicketsToNewInvoiceCheckBox.Properties.Caption = "Bonnen uit kassa naar aparte factuur"
        Me.CashRegisterTicketsToNewInvoiceCheckBox.Size = New System.Drawing.Size(284, 20)
        Me.CashRegisterTicketsToNewInvoiceCheckBox.TabIndex = 37
        '
        'chkBedragenVerzamelen
        '
        Me.chkBedragenVerzamelen.Location = New System.Drawing.Point(128, 120)
        Me.chkBedragenVerzamelen.Name = "chkBedragenVerzamelen"
        Me.chkBedragenVerzamelen.Properties.Caption = "Bedragen verzamelen per ticket"
        Me.chkBedragenVerzamelen.Size = New System.Drawing.Size(284, 20)
        Me.chkBedragenVerzamelen.TabIndex = 28
        '
        'txtNuvoposApiUrl
        '
        Me.txtNuvoposApiUrl.Location = New System.Drawing.Point(128, 68)
        Me.txtNuvoposApiUrl.Name = "txtNuvoposApiUrl"
        Me.txtNuvoposApiUrl.Size = New System.Drawing.Size(338, 20)
        Me.txtNuvoposApiUrl.TabIndex = 16
        '
        'LabelControl29
        '
        Me.LabelControl29.Location = New System.Drawing.Point(26, 71)
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl29.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl29.TabIndex = 15
        Me.LabelControl29.Text = "API Url:"
        '
        'LabelControl56
        '
        Me.LabelControl56.Location = New System.Drawing.Point(26, 97)
        Me.LabelControl56.Name = "LabelControl56"
        Me.LabelControl56.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl56.TabIndex = 26
        Me.LabelControl56.Text = "Tekstregel:"
        '
        'txtNuvoposApiKey
        '
        Me.txtNuvoposApiKey.Location = New System.Drawing.Point(127, 42)
        Me.txtNuvoposApiKey.Name = "txtNuvoposApiKey"
        Me.txtNuvoposApiKey.Size = New System.Drawing.Size(338, 20)
        Me.txtNuvoposApiKey.TabIndex = 14
        '
        'lblNuvoposApiKey
        '
        Me.lblNuvoposApiKey.Location = New System.Drawing.Point(25, 45)
        Me.lblNuvoposApiKey.Name = "lblNuvoposApiKey"
        Me.lblNuvoposApiKey.Size = New System.Drawing.Size(42, 13)
        Me.lblNuvoposApiKey.TabIndex = 13
        Me.lblNuvoposApiKey.Text = "API Key:"
        '
        'txtTextRegel
        '
        Me.txtTextRegel.Location = New System.Drawing.Point(128, 94)
        Me.txtTextRegel.Name = "txtTextRegel"
        Me.txtTextRegel.Size = New System.Drawing.Size(338, 20)
        Me.txtTextRegel.TabIndex = 27
        '
        'Panel1LayoutControl1ConvertedLayout
        '
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.LabelControl68)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.LabelControl57)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.cmbKostenNuvoposOverig)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.cmbKostenNuvoposHoog)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.cmbKostenNuvoposLaag)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.cmbKostenNuvoposGeen)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.txtOmzetgroepGeen)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.txtOmzetgroepOverig)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.txtOmzetgroepHoog)
        Me.Panel1LayoutControl1ConvertedLayout.Controls.Add(Me.txtOmzetgroepLaag)
        Me.Panel1LayoutControl1ConvertedLayout.Location = New System.Drawing.Point(25, 145)
        Me.Panel1LayoutControl1ConvertedLayout.Name = "Panel1LayoutControl1ConvertedLayout"
        Me.Panel1LayoutControl1ConvertedLayout.Root = Me.LayoutControlGroup1
        Me.Panel1LayoutControl1ConvertedLayout.Size = New System.Drawing.Size(887, 157)
        Me.Panel1LayoutControl1ConvertedLayout.TabIndex = 36
        '
        'LabelControl68
        '
        Me.LabelControl68.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl68.Appearance.Options.UseFont = True
        Me.LabelControl68.Location = New System.Drawing.Point(179, 12)
        Me.LabelControl68.Name = "LabelControl68"
        Me.LabelControl68.Size = New System.Drawing.Size(84, 13)
        Me.LabelControl68.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.LabelControl68.TabIndex = 31
        Me.LabelControl68.Text = "Omzetgroepen"
        '
        'LabelControl57
        '
        Me.LabelControl57.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl57.Appearance.Options.UseFont = True
        Me.LabelControl57.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl57.Name = "LabelControl57"
        Me.LabelControl57.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl57.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.LabelControl57.TabIndex = 29
        Me.LabelControl57.Text = "Verwerking"
        '
        'cmbKostenNuvoposOverig
        '
        Me.cmbKostenNuvoposOverig.Location = New System.Drawing.Point(122, 101)
        Me.cmbKostenNuvoposOverig.Name = "cmbKostenNuvoposOverig"
        Me.cmbKostenNuvoposOverig.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKostenNuvoposOverig.Properties.NullText = ""
        Me.cmbKostenNuvoposOverig.Properties.PopupSizeable = False
        Me.cmbKostenNuvoposOverig.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbKostenNuvoposOverig.Size = New System.Drawing.Size(53, 20)
        Me.cmbKostenNuvoposOverig.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.cmbKostenNuvoposOverig.TabIndex = 25
        '
        'cmbKostenNuvoposHoog
        '
        Me.cmbKostenNuvoposHoog.Location = New System.Drawing.Point(122, 77)
        Me.cmbKostenNuvoposHoog.Name = "cmbKostenNuvoposHoog"
        Me.cmbKostenNuvoposHoog.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKostenNuvoposHoog.Properties.NullText = ""
        Me.cmbKostenNuvoposHoog.Properties.PopupSizeable = False
        Me.cmbKostenNuvoposHoog.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbKostenNuvoposHoog.Size = New System.Drawing.Size(53, 20)
        Me.cmbKostenNuvoposHoog.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.cmbKostenNuvoposHoog.TabIndex = 23
        '
        'cmbKostenNuvoposLaag
        '
        Me.cmbKostenNuvoposLaag.Location = New System.Drawing.Point(122, 53)
        Me.cmbKostenNuvoposLaag.Name = "cmbKostenNuvoposLaag"
        Me.cmbKostenNuvoposLaag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKostenNuvoposLaag.Properties.NullText = ""
        Me.cmbKostenNuvoposLaag.Properties.PopupSizeable = False
        Me.cmbKostenNuvoposLaag.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbKostenNuvoposLaag.Size = New System.Drawing.Size(53, 20)
        Me.cmbKostenNuvoposLaag.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.cmbKostenNuvoposLaag.TabIndex = 21
        '
        'cmbKostenNuvoposGeen
        '
        Me.cmbKostenNuvoposGeen.Location = New System.Drawing.Point(122, 29)
        Me.cmbKostenNuvoposGeen.Name = "cmbKostenNuvoposGeen"
        Me.cmbKostenNuvoposGeen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKostenNuvoposGeen.Properties.NullText = ""
        Me.cmbKostenNuvoposGeen.Properties.PopupSizeable = False
        Me.cmbKostenNuvoposGeen.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbKostenNuvoposGeen.Size = New System.Drawing.Size(53, 20)
        Me.cmbKostenNuvoposGeen.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.cmbKostenNuvoposGeen.TabIndex = 19
        '
        'txtOmzetgroepGeen
        '
        Me.txtOmzetgroepGeen.Location = New System.Drawing.Point(179, 29)
        Me.txtOmzetgroepGeen.Name = "txtOmzetgroepGeen"
        Me.txtOmzetgroepGeen.Properties.AutoHeightMode = DevExpress.XtraEditors.TokenEditAutoHeightMode.Fixed
        Me.txtOmzetgroepGeen.Properties.DropDownShowMode = DevExpress.XtraEditors.TokenEditDropDownShowMode.Outlook
        Me.txtOmzetgroepGeen.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.TokenList
        Me.txtOmzetgroepGeen.Properties.MaxExpandLines = 1
        Me.txtOmzetgroepGeen.Properties.Separators.AddRange(New String() {","})
        Me.txtOmzetgroepGeen.Properties.ShowRemoveTokenButtons = True
        Me.txtOmzetgroepGeen.Size = New System.Drawing.Size(696, 20)
        Me.txtOmzetgroepGeen.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.txtOmzetgroepGeen.TabIndex = 30
        '
        'txtOmzetgroepOverig
        '
        Me.txtOmzetgroepOverig.Location = New System.Drawing.Point(179, 101)
        Me.txtOmzetgroepOverig.Name = "txtOmzetgroepOverig"
        Me.txtOmzetgroepOverig.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.TokenList
        Me.txtOmzetgroepOverig.Properties.Separators.AddRange(New String() {","})
        Me.txtOmzetgroepOverig.Properties.ShowDropDown = False
        Me.txtOmzetgroepOverig.Properties.ShowRemoveTokenButtons = True
        Me.txtOmzetgroepOverig.Size = New System.Drawing.Size(696, 20)
        Me.txtOmzetgroepOverig.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.txtOmzetgroepOverig.TabIndex = 34
        '
        'txtOmzetgroepHoog
        '
        Me.txtOmzetgroepHoog.Location = New System.Drawing.Point(179, 77)
        Me.txtOmzetgroepHoog.Name = "txtOmzetgroepHoog"
        Me.txtOmzetgroepHoog.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.TokenList
        Me.txtOmzetgroepHoog.Properties.Separators.AddRange(New String() {","})
        Me.txtOmzetgroepHoog.Properties.ShowDropDown = False
        Me.txtOmzetgroepHoog.Properties.ShowRemoveTokenButtons = True
        Me.txtOmzetgroepHoog.Size = New System.Drawing.Size(696, 20)
        Me.txtOmzetgroepHoog.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.txtOmzetgroepHoog.TabIndex = 33
        '
        'txtOmzetgroepLaag
        '
        Me.txtOmzetgroepLaag.Location = New System.Drawing.Point(179, 53)
        Me.txtOmzetgroepLaag.Name = "txtOmzetgroepLaag"
        Me.txtOmzetgroepLaag.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.TokenList
        Me.txtOmzetgroepLaag.Properties.Separators.AddRange(New String() {","})
        Me.txtOmzetgroepLaag.Properties.ShowDropDown = False
        Me.txtOmzetgroepLaag.Properties.ShowRemoveTokenButtons = True
        Me.txtOmzetgroepLaag.Size = New System.Drawing.Size(696, 20)
        Me.txtOmzetgroepLaag.StyleController = Me.Panel1LayoutControl1ConvertedLayout
        Me.txtOmzetgroepLaag.TabIndex = 32
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem10})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(887, 157)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.cmbKostenNuvoposOverig
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 89)
        Me.LayoutControlItem1.Name = "cmbKostenNuvoposOverigitem"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(167, 48)
        Me.LayoutControlItem1.Text = "Extra kosten overig:"
        Me.LayoutControlItem1.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(98, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.cmbKostenNuvoposHoog
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 65)
        Me.LayoutControlItem2.Name = "cmbKostenNuvoposHoogitem"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(167, 24)
        Me.LayoutControlItem2.Text = "Extra kosten hoog:"
        Me.LayoutControlItem2.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(98, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.cmbKostenNuvoposLaag
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 41)
        Me.LayoutControlItem3.Name = "cmbKostenNuvoposLaagitem"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(167, 24)
        Me.LayoutControlItem3.Text = "Extra kosten laag:"
        Me.LayoutControlItem3.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(98, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.cmbKostenNuvoposGeen
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 16)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(167, 16)
        Me.LayoutControlItem4.Name = "cmbKostenNuvoposGeenitem"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(167, 24)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.Text = "Extra kosten geen:"
        Me.LayoutControlItem4.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(98, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtOmzetgroepGeen
        Me.LayoutControlItem5.Location = New System.Drawing.Point(167, 17)
        Me.LayoutControlItem5.Name = "txtOmzetgroepGeenitem"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.txtOmzetgroepOverig
        Me.LayoutControlItem6.Location = New System.Drawing.Point(167, 89)
        Me.LayoutControlItem6.Name = "txtOmzetgroepOverigitem"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(700, 48)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.txtOmzetgroepHoog
        Me.LayoutControlItem7.Location = New System.Drawing.Point(167, 65)
        Me.LayoutControlItem7.Name = "txtOmzetgroepHoogitem"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.txtOmzetgroepLaag
        Me.LayoutControlItem8.Location = New System.Drawing.Point(167, 41)
        Me.LayoutControlItem8.Name = "txtOmzetgroepLaagitem"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(700, 24)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.LabelControl57
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(167, 17)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.LabelControl68
        Me.LayoutControlItem10.Location = New System.Drawing.Point(167, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(700, 17)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'tabKeyplan
        '
        Me.tabKeyplan.Controls.Add(Me.GroupControl6)
        Me.tabKeyplan.Name = "tabKeyplan"
        Me.tabKeyplan.Size = New System.Drawing.Size(1114, 647)
        Me.tabKeyplan.Text = "Keyplan"
        '
        'GroupControl6
        '
        Me.GroupControl6.Controls.Add(Me.chkKeyplanV2)
        Me.GroupControl6.Controls.Add(Me.chkKeyplanSynchroniseren)
        Me.GroupControl6.Controls.Add(Me.LabelControl66)
        Me.GroupControl6.Controls.Add(Me.txtKeyplanPassword)
        Me.GroupControl6.Controls.Add(Me.LabelControl72)
        Me.GroupControl6.Controls.Add(Me.txtKeyplayUsername)
        Me.GroupControl6.Controls.Add(Me.LabelControl73)
        Me.GroupControl6.Controls.Add(Me.txtKeyplanCompanyID)
        Me.GroupControl6.Location = New System.Drawing.Point(56, 44)
        Me.GroupControl6.Name = "GroupControl6"
        Me.GroupControl6.Size = New System.Drawing.Size(541, 299)
        Me.GroupControl6.TabIndex = 1
        Me.GroupControl6.Text = "Instellingen"
        '
        'chkKeyplanV2
        '
        Me.chkKeyplanV2.Location = New System.Drawing.Point(127, 141)
        Me.chkKeyplanV2.Name = "chkKeyplanV2"
        Me.chkKeyplanV2.Properties.Caption = "V2"
        Me.chkKeyplanV2.Size = New System.Drawing.Size(161, 20)
        Me.chkKeyplanV2.TabIndex = 20
        '
        'chkKeyplanSynchroniseren
        '
        Me.chkKeyplanSynchroniseren.Location = New System.Drawing.Point(128, 120)
        Me.chkKeyplanSynchroniseren.Name = "chkKeyplanSynchroniseren"
        Me.chkKeyplanSynchroniseren.Properties.Caption = "Gegevens synchroniseren"
        Me.chkKeyplanSynchroniseren.Size = New System.Drawing.Size(161, 20)
        Me.chkKeyplanSynchroniseren.TabIndex = 19
        '
        'LabelControl66
        '
        Me.LabelControl66.Location = New System.Drawing.Point(26, 97)
        Me.LabelControl66.Name = "LabelControl66"
        Me.LabelControl66.Size = New System.Drawing.Size(63, 13)
        Me.LabelControl66.TabIndex = 17
        Me.LabelControl66.Text = "Company ID:"
        '
        'txtKeyplanPassword
        '
        Me.txtKeyplanPassword.Location = New System.Drawing.Point(128, 68)
        Me.txtKeyplanPassword.Name = "txtKeyplanPassword"
        Me.txtKeyplanPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtKeyplanPassword.Size = New System.Drawing.Size(338, 20)
        Me.txtKeyplanPassword.TabIndex = 16
        '
        'LabelControl72
        '
        Me.LabelControl72.Location = New System.Drawing.Point(26, 71)
        Me.LabelControl72.Name = "LabelControl72"
        Me.LabelControl72.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl72.TabIndex = 15
        Me.LabelControl72.Text = "Wachtwoord:"
        '
        'txtKeyplayUsername
        '
        Me.txtKeyplayUsername.Location = New System.Drawing.Point(127, 42)
        Me.txtKeyplayUsername.Name = "txtKeyplayUsername"
        Me.txtKeyplayUsername.Size = New System.Drawing.Size(338, 20)
        Me.txtKeyplayUsername.TabIndex = 14
        '
        'LabelControl73
        '
        Me.LabelControl73.Location = New System.Drawing.Point(25, 45)
        Me.LabelControl73.Name = "LabelControl73"
        Me.LabelControl73.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl73.TabIndex = 13
        Me.LabelControl73.Text = "Gebruikersnaam:"
        '
        'txtKeyplanCompanyID
        '
        Me.txtKeyplanCompanyID.EditValue = ""
        Me.txtKeyplanCompanyID.Location = New System.Drawing.Point(128, 94)
        Me.txtKeyplanCompanyID.Name = "txtKeyplanCompanyID"
        Me.txtKeyplanCompanyID.Size = New System.Drawing.Size(337, 20)
        Me.txtKeyplanCompanyID.TabIndex = 18
        '
        'tabWebhoteliers
        '
        Me.tabWebhoteliers.Controls.Add(Me.GroupControl7)
        Me.tabWebhoteliers.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.tabWebhoteliers.Margin = New System.Windows.Forms.Padding(2)
        Me.tabWebhoteliers.Name = "tabWebhoteliers"
        Me.tabWebhoteliers.Size = New System.Drawing.Size(1114, 647)
        Me.tabWebhoteliers.Text = "Webhoteliers"
        '
        'GroupControl7
        '
        Me.GroupControl7.Controls.Add(Me.chkWebhotelierVoorraadNaarPms)
        Me.GroupControl7.Controls.Add(Me.LabelControl37)
        Me.GroupControl7.Controls.Add(Me.txtWebhotelierPassword)
        Me.GroupControl7.Controls.Add(Me.LabelControl54)
        Me.GroupControl7.Controls.Add(Me.txtWebhotelierUsername)
        Me.GroupControl7.Controls.Add(Me.LabelControl55)
        Me.GroupControl7.Controls.Add(Me.txtWebhotelierPropertyCode)
        Me.GroupControl7.Location = New System.Drawing.Point(36, 31)
        Me.GroupControl7.Name = "GroupControl7"
        Me.GroupControl7.Size = New System.Drawing.Size(541, 299)
        Me.GroupControl7.TabIndex = 2
        Me.GroupControl7.Text = "Instellingen"
        '
        'chkWebhotelierVoorraadNaarPms
        '
        Me.chkWebhotelierVoorraadNaarPms.Location = New System.Drawing.Point(128, 126)
        Me.chkWebhotelierVoorraadNaarPms.Name = "chkWebhotelierVoorraadNaarPms"
        Me.chkWebhotelierVoorraadNaarPms.Properties.Caption = "Voorraad naar 'PMS availability'"
        Me.chkWebhotelierVoorraadNaarPms.Size = New System.Drawing.Size(299, 20)
        Me.chkWebhotelierVoorraadNaarPms.TabIndex = 39
        '
        'LabelControl37
        '
        Me.LabelControl37.Location = New System.Drawing.Point(26, 97)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(72, 13)
        Me.LabelControl37.TabIndex = 17
        Me.LabelControl37.Text = "Property code:"
        '
        'txtWebhotelierPassword
        '
        Me.txtWebhotelierPassword.Location = New System.Drawing.Point(128, 68)
        Me.txtWebhotelierPassword.Name = "txtWebhotelierPassword"
        Me.txtWebhotelierPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWebhotelierPassword.Size = New System.Drawing.Size(338, 20)
        Me.txtWebhotelierPassword.TabIndex = 16
        '
        'LabelControl54
        '
        Me.LabelControl54.Location = New System.Drawing.Point(26, 71)
        Me.LabelControl54.Name = "LabelControl54"
        Me.LabelControl54.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl54.TabIndex = 15
        Me.LabelControl54.Text = "Wachtwoord:"
        '
        'txtWebhotelierUsername
        '
        Me.txtWebhotelierUsername.Location = New System.Drawing.Point(127, 42)
        Me.txtWebhotelierUsername.Name = "txtWebhotelierUsername"
        Me.txtWebhotelierUsername.Size = New System.Drawing.Size(338, 20)
        Me.txtWebhotelierUsername.TabIndex = 14
        '
        'LabelControl55
        '
        Me.LabelControl55.Location = New System.Drawing.Point(25, 45)
        Me.LabelControl55.Name = "LabelControl55"
        Me.LabelControl55.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl55.TabIndex = 13
        Me.LabelControl55.Text = "Gebruikersnaam:"
        '
        'txtWebhotelierPropertyCode
        '
        Me.txtWebhotelierPropertyCode.EditValue = ""
        Me.txtWebhotelierPropertyCode.Location = New System.Drawing.Point(128, 94)
        Me.txtWebhotelierPropertyCode.Name = "txtWebhotelierPropertyCode"
        Me.txtWebhotelierPropertyCode.Size = New System.Drawing.Size(337, 20)
        Me.txtWebhotelierPropertyCode.TabIndex = 18
        '
        'tabExact
        '
        Me.tabExact.Controls.Add(Me.lblExactWeb)
        Me.tabExact.Controls.Add(Me.grpExact)
        Me.tabExact.Margin = New System.Windows.Forms.Padding(2)
        Me.tabExact.Name = "tabExact"
        Me.tabExact.PageVisible = False
        Me.tabExact.Size = New System.Drawing.Size(1114, 647)
        Me.tabExact.Text = "Exact online"
        '
        'grpExact
        '
        Me.grpExact.Controls.Add(Me.txtRekeningVerkoopExact)
        Me.grpExact.Controls.Add(Me.LabelControl63)
        Me.grpExact.Controls.Add(Me.txtDagboekVerkoopExact)
        Me.grpExact.Controls.Add(Me.LabelControl69)
        Me.grpExact.Controls.Add(Me.LabelControl30)
        Me.grpExact.Controls.Add(Me.cmbBlokkeringExact)
        Me.grpExact.Controls.Add(Me.LabelControl40)
        Me.grpExact.Controls.Add(Me.CheckEdit2)
        Me.grpExact.Controls.Add(Me.txtClientSecret)
        Me.grpExact.Controls.Add(Me.LabelControl41)
        Me.grpExact.Controls.Add(Me.LabelControl46)
        Me.grpExact.Controls.Add(Me.txtClientID)
        Me.grpExact.Controls.Add(Me.txtDivision)
        Me.grpExact.Controls.Add(Me.LabelControl47)
        Me.grpExact.Controls.Add(Me.txtEmailLogin)
        Me.grpExact.Controls.Add(Me.LabelControl48)
        Me.grpExact.Location = New System.Drawing.Point(46, 31)
        Me.grpExact.Name = "grpExact"
        Me.grpExact.Size = New System.Drawing.Size(509, 246)
        Me.grpExact.TabIndex = 11
        Me.grpExact.Text = "Exact online"
        '
        'txtRekeningVerkoopExact
        '
        Me.txtRekeningVerkoopExact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRekeningVerkoopExact.Location = New System.Drawing.Point(136, 164)
        Me.txtRekeningVerkoopExact.Name = "txtRekeningVerkoopExact"
        Me.txtRekeningVerkoopExact.Properties.MaxLength = 255
        Me.txtRekeningVerkoopExact.Size = New System.Drawing.Size(233, 20)
        Me.txtRekeningVerkoopExact.TabIndex = 21
        '
        'LabelControl63
        '
        Me.LabelControl63.Location = New System.Drawing.Point(13, 167)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(101, 13)
        Me.LabelControl63.TabIndex = 20
        Me.LabelControl63.Text = "RekeningNr verkoop:"
        '
        'txtDagboekVerkoopExact
        '
        Me.txtDagboekVerkoopExact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDagboekVerkoopExact.Location = New System.Drawing.Point(136, 138)
        Me.txtDagboekVerkoopExact.Name = "txtDagboekVerkoopExact"
        Me.txtDagboekVerkoopExact.Properties.MaxLength = 255
        Me.txtDagboekVerkoopExact.Size = New System.Drawing.Size(233, 20)
        Me.txtDagboekVerkoopExact.TabIndex = 19
        '
        'LabelControl69
        '
        Me.LabelControl69.Location = New System.Drawing.Point(13, 141)
        Me.LabelControl69.Name = "LabelControl69"
        Me.LabelControl69.Size = New System.Drawing.Size(111, 13)
        Me.LabelControl69.TabIndex = 18
        Me.LabelControl69.Text = "Dagboekcode verkoop:"
        '
        'LabelControl30
        '
        Me.LabelControl30.Location = New System.Drawing.Point(13, 193)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl30.TabIndex = 15
        Me.LabelControl30.Text = "Facturen vanaf:"
        '
        'cmbBlokkeringExact
        '
        Me.cmbBlokkeringExact.EditValue = Nothing
        Me.cmbBlokkeringExact.Location = New System.Drawing.Point(136, 190)
        Me.cmbBlokkeringExact.Name = "cmbBlokkeringExact"
        Me.cmbBlokkeringExact.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBlokkeringExact.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBlokkeringExact.Size = New System.Drawing.Size(148, 20)
        Me.cmbBlokkeringExact.TabIndex = 14
        '
        'LabelControl40
        '
        Me.LabelControl40.Location = New System.Drawing.Point(132, 272)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(306, 65)
        Me.LabelControl40.TabIndex = 13
        Me.LabelControl40.Text = "Let op: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Als u deze optie aan zet moet u boekingen in SnelStart " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "handmatig aanpassen nadat u deze in Garrofen h" &
            "eeft aangepast." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CheckEdit2
        '
        Me.CheckEdit2.Location = New System.Drawing.Point(136, 247)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Caption = "Facturen na toevoegen niet meer wijzigen in SnelStart."
        Me.CheckEdit2.Size = New System.Drawing.Size(291, 20)
        Me.CheckEdit2.TabIndex = 12
        '
        'txtClientSecret
        '
        Me.txtClientSecret.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClientSecret.Location = New System.Drawing.Point(136, 89)
        Me.txtClientSecret.Name = "txtClientSecret"
        Me.txtClientSecret.Properties.MaxLength = 255
        Me.txtClientSecret.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClientSecret.Size = New System.Drawing.Size(355, 20)
        Me.txtClientSecret.TabIndex = 11
        '
        'LabelControl41
        '
        Me.LabelControl41.Location = New System.Drawing.Point(13, 92)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl41.TabIndex = 10
        Me.LabelControl41.Text = "Client Secret"
        '
        'LabelControl46
        '
        Me.LabelControl46.Location = New System.Drawing.Point(13, 66)
        Me.LabelControl46.Name = "LabelControl46"
        Me.LabelControl46.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl46.TabIndex = 8
        Me.LabelControl46.Text = "Client ID"
        '
        'txtClientID
        '
        Me.txtClientID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClientID.Location = New System.Drawing.Point(136, 63)
        Me.txtClientID.Name = "txtClientID"
        Me.txtClientID.Properties.MaxLength = 255
        Me.txtClientID.Size = New System.Drawing.Size(355, 20)
        Me.txtClientID.TabIndex = 9
        '
        'txtDivision
        '
        Me.txtDivision.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDivision.Location = New System.Drawing.Point(136, 114)
        Me.txtDivision.Name = "txtDivision"
        Me.txtDivision.Properties.MaxLength = 255
        Me.txtDivision.Size = New System.Drawing.Size(355, 20)
        Me.txtDivision.TabIndex = 7
        '
        'LabelControl47
        '
        Me.LabelControl47.Location = New System.Drawing.Point(13, 116)
        Me.LabelControl47.Name = "LabelControl47"
        Me.LabelControl47.Size = New System.Drawing.Size(36, 13)
        Me.LabelControl47.TabIndex = 6
        Me.LabelControl47.Text = "Division"
        '
        'txtEmailLogin
        '
        Me.txtEmailLogin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailLogin.Location = New System.Drawing.Point(136, 38)
        Me.txtEmailLogin.Name = "txtEmailLogin"
        Me.txtEmailLogin.Properties.MaxLength = 255
        Me.txtEmailLogin.Size = New System.Drawing.Size(355, 20)
        Me.txtEmailLogin.TabIndex = 5
        '
        'LabelControl48
        '
        Me.LabelControl48.Location = New System.Drawing.Point(13, 41)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl48.TabIndex = 4
        Me.LabelControl48.Text = "E-mail login"
        '
        'tabVeltetro
        '
        Me.tabVeltetro.Controls.Add(Me.GroupControl9)
        Me.tabVeltetro.Name = "tabVeltetro"
        Me.tabVeltetro.Size = New System.Drawing.Size(1114, 647)
        Me.tabVeltetro.Text = "Veltetro"
        '
        'GroupControl9
        '
        Me.GroupControl9.Controls.Add(Me.lblBetriebskennzeichen)
        Me.GroupControl9.Controls.Add(Me.txtBetriebskennzeichen)
        Me.GroupControl9.Controls.Add(Me.lblGemeindeNummer)
        Me.GroupControl9.Controls.Add(Me.lblKennwort)
        Me.GroupControl9.Controls.Add(Me.txtKennwort)
        Me.GroupControl9.Controls.Add(Me.lblBenutzername)
        Me.GroupControl9.Controls.Add(Me.txtBenutzername)
        Me.GroupControl9.Controls.Add(Me.lblMCNummer)
        Me.GroupControl9.Controls.Add(Me.txtMCNummer)
        Me.GroupControl9.Controls.Add(Me.txtGemeindeNummer)
        Me.GroupControl9.Location = New System.Drawing.Point(25, 26)
        Me.GroupControl9.Name = "GroupControl9"
        Me.GroupControl9.Size = New System.Drawing.Size(745, 361)
        Me.GroupControl9.TabIndex = 1
        Me.GroupControl9.Text = "Einstellung"
        '
        'lblBetriebskennzeichen
        '
        Me.lblBetriebskennzeichen.Location = New System.Drawing.Point(15, 57)
        Me.lblBetriebskennzeichen.Name = "lblBetriebskennzeichen"
        Me.lblBetriebskennzeichen.Size = New System.Drawing.Size(102, 13)
        Me.lblBetriebskennzeichen.TabIndex = 9
        Me.lblBetriebskennzeichen.Text = "Betriebskennzeichen:"
    End Sub

End Class
