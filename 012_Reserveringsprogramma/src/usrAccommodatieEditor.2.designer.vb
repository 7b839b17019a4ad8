Partial Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub InitializeComponentPart2()

        '
        'cmbBtwTarief
        '
        Me.cmbBtwTarief.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBtwTarief.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBtwTarief.Size = New System.Drawing.Size(122, 20)
        Me.cmbBtwTarief.TabIndex = 53
        '
        'lblBtwTarief
        '
        Me.lblBtwTarief.Location = New System.Drawing.Point(337, 40)
        Me.lblBtwTarief.Name = "lblBtwTarief"
        Me.lblBtwTarief.Size = New System.Drawing.Size(52, 13)
        Me.lblBtwTarief.TabIndex = 52
        Me.lblBtwTarief.Text = "Btw-tarief:"
        '
        'chkOnlineTonen
        '
        Me.chkOnlineTonen.Location = New System.Drawing.Point(619, 92)
        Me.chkOnlineTonen.MenuManager = Me.BarManager1
        Me.chkOnlineTonen.Name = "chkOnlineTonen"
        Me.chkOnlineTonen.Properties.Caption = "Online boekbaar"
        Me.chkOnlineTonen.Size = New System.Drawing.Size(217, 20)
        Me.chkOnlineTonen.TabIndex = 6
        '
        'chkPrijsPerPersoon
        '
        Me.chkPrijsPerPersoon.Location = New System.Drawing.Point(619, 45)
        Me.chkPrijsPerPersoon.MenuManager = Me.BarManager1
        Me.chkPrijsPerPersoon.Name = "chkPrijsPerPersoon"
        Me.chkPrijsPerPersoon.Properties.Caption = "Ingevoerde prijzen zijn per persoon"
        Me.chkPrijsPerPersoon.Size = New System.Drawing.Size(257, 20)
        Me.chkPrijsPerPersoon.TabIndex = 6
        '
        'lblVertrektijd
        '
        Me.lblVertrektijd.Location = New System.Drawing.Point(337, 90)
        Me.lblVertrektijd.Name = "lblVertrektijd"
        Me.lblVertrektijd.Size = New System.Drawing.Size(54, 13)
        Me.lblVertrektijd.TabIndex = 51
        Me.lblVertrektijd.Text = "Vertrektijd:"
        '
        'lblAankomsttijd
        '
        Me.lblAankomsttijd.Location = New System.Drawing.Point(337, 65)
        Me.lblAankomsttijd.Name = "lblAankomsttijd"
        Me.lblAankomsttijd.Size = New System.Drawing.Size(66, 13)
        Me.lblAankomsttijd.TabIndex = 50
        Me.lblAankomsttijd.Text = "Aankomsttijd:"
        '
        'txtVertrektijd
        '
        Me.txtVertrektijd.EditValue = New Date(2010, 4, 3, 0, 0, 0, 0)
        Me.txtVertrektijd.Location = New System.Drawing.Point(474, 87)
        Me.txtVertrektijd.Name = "txtVertrektijd"
        Me.txtVertrektijd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtVertrektijd.Properties.Mask.EditMask = "t"
        Me.txtVertrektijd.Size = New System.Drawing.Size(120, 20)
        Me.txtVertrektijd.TabIndex = 49
        '
        'txtAankomsttijd
        '
        Me.txtAankomsttijd.EditValue = New Date(2010, 4, 3, 0, 0, 0, 0)
        Me.txtAankomsttijd.Location = New System.Drawing.Point(474, 62)
        Me.txtAankomsttijd.Name = "txtAankomsttijd"
        Me.txtAankomsttijd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAankomsttijd.Properties.Mask.EditMask = "t"
        Me.txtAankomsttijd.Size = New System.Drawing.Size(120, 20)
        Me.txtAankomsttijd.TabIndex = 48
        '
        'lblAanbetalingspercentage
        '
        Me.lblAanbetalingspercentage.Location = New System.Drawing.Point(11, 99)
        Me.lblAanbetalingspercentage.Name = "lblAanbetalingspercentage"
        Me.lblAanbetalingspercentage.Size = New System.Drawing.Size(131, 13)
        Me.lblAanbetalingspercentage.TabIndex = 44
        Me.lblAanbetalingspercentage.Text = "Aanbetaling (perc./bedrag)"
        '
        'txtAanbetalingspercentage
        '
        Me.txtAanbetalingspercentage.Location = New System.Drawing.Point(154, 96)
        Me.txtAanbetalingspercentage.Name = "txtAanbetalingspercentage"
        Me.txtAanbetalingspercentage.Properties.Mask.EditMask = "P"
        Me.txtAanbetalingspercentage.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtAanbetalingspercentage.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAanbetalingspercentage.Size = New System.Drawing.Size(56, 20)
        Me.txtAanbetalingspercentage.TabIndex = 43
        '
        'txtAanbetalingsbedrag
        '
        Me.txtAanbetalingsbedrag.Location = New System.Drawing.Point(225, 96)
        Me.txtAanbetalingsbedrag.Name = "txtAanbetalingsbedrag"
        Me.txtAanbetalingsbedrag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAanbetalingsbedrag.Properties.Mask.EditMask = "c"
        Me.txtAanbetalingsbedrag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAanbetalingsbedrag.Size = New System.Drawing.Size(87, 20)
        Me.txtAanbetalingsbedrag.TabIndex = 46
        '
        'lblOverlegMetAccountant
        '
        Me.lblOverlegMetAccountant.Location = New System.Drawing.Point(81, 2)
        Me.lblOverlegMetAccountant.Name = "lblOverlegMetAccountant"
        Me.lblOverlegMetAccountant.Size = New System.Drawing.Size(0, 13)
        Me.lblOverlegMetAccountant.TabIndex = 15
        '
        'lblKleur
        '
        Me.lblKleur.Location = New System.Drawing.Point(11, 72)
        Me.lblKleur.Name = "lblKleur"
        Me.lblKleur.Size = New System.Drawing.Size(84, 13)
        Me.lblKleur.TabIndex = 11
        Me.lblKleur.Text = "Kleur in planbord:"
        '
        'lblGrootboekOmschrijving
        '
        Me.lblGrootboekOmschrijving.Location = New System.Drawing.Point(222, 18)
        Me.lblGrootboekOmschrijving.Name = "lblGrootboekOmschrijving"
        Me.lblGrootboekOmschrijving.Size = New System.Drawing.Size(0, 13)
        Me.lblGrootboekOmschrijving.TabIndex = 0
        '
        'cmbKleur
        '
        Me.cmbKleur.EditValue = System.Drawing.Color.Empty
        Me.cmbKleur.Location = New System.Drawing.Point(154, 69)
        Me.cmbKleur.MenuManager = Me.BarManager1
        Me.cmbKleur.Name = "cmbKleur"
        Me.cmbKleur.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbKleur.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKleur.Properties.StoreColorAsInteger = True
        Me.cmbKleur.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbKleur.Size = New System.Drawing.Size(158, 20)
        Me.cmbKleur.TabIndex = 10
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(11, 18)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl6.TabIndex = 9
        Me.LabelControl6.Text = "Grootboekrekening:"
        '
        'cmbGrootboekrekeningen
        '
        Me.cmbGrootboekrekeningen.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbGrootboekrekeningen.Location = New System.Drawing.Point(154, 15)
        Me.cmbGrootboekrekeningen.Name = "cmbGrootboekrekeningen"
        Me.cmbGrootboekrekeningen.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbGrootboekrekeningen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGrootboekrekeningen.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.cmbGrootboekrekeningen.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.cmbGrootboekrekeningen.Size = New System.Drawing.Size(118, 20)
        Me.cmbGrootboekrekeningen.TabIndex = 7
        '
        'txtSpecificatiecode
        '
        Me.txtSpecificatiecode.EditValue = ""
        Me.txtSpecificatiecode.Location = New System.Drawing.Point(154, 42)
        Me.txtSpecificatiecode.Name = "txtSpecificatiecode"
        Me.txtSpecificatiecode.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSpecificatiecode.Size = New System.Drawing.Size(118, 20)
        Me.txtSpecificatiecode.TabIndex = 55
        '
        'tabAdres
        '
        Me.tabAdres.Controls.Add(Me.LabelControl26)
        Me.tabAdres.Controls.Add(Me.cmbLand)
        Me.tabAdres.Controls.Add(Me.txtLocatie)
        Me.tabAdres.Controls.Add(Me.LabelControl17)
        Me.tabAdres.Controls.Add(Me.txtGeoCode)
        Me.tabAdres.Controls.Add(Me.lblGeoCode)
        Me.tabAdres.Controls.Add(Me.txtUrlWebsite)
        Me.tabAdres.Controls.Add(Me.LabelControl1)
        Me.tabAdres.Controls.Add(Me.txtPlaats)
        Me.tabAdres.Controls.Add(Me.LabelControl9)
        Me.tabAdres.Controls.Add(Me.txtPostcode)
        Me.tabAdres.Controls.Add(Me.LabelControl8)
        Me.tabAdres.Controls.Add(Me.LabelControl7)
        Me.tabAdres.Controls.Add(Me.txtAdres)
        Me.tabAdres.Name = "tabAdres"
        Me.tabAdres.Size = New System.Drawing.Size(917, 148)
        Me.tabAdres.Text = "Adres"
        '
        'LabelControl26
        '
        Me.LabelControl26.Location = New System.Drawing.Point(46, 90)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl26.TabIndex = 15
        Me.LabelControl26.Text = "Land:"
        '
        'cmbLand
        '
        Me.cmbLand.Location = New System.Drawing.Point(111, 87)
        Me.cmbLand.Name = "cmbLand"
        Me.cmbLand.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLand.Properties.NullText = ""
        Me.cmbLand.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cmbLand.Properties.PopupSizeable = False
        Me.cmbLand.Size = New System.Drawing.Size(230, 20)
        Me.cmbLand.TabIndex = 14
        '
        'txtLocatie
        '
        Me.txtLocatie.Location = New System.Drawing.Point(495, 62)
        Me.txtLocatie.Name = "txtLocatie"
        Me.txtLocatie.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtLocatie.Size = New System.Drawing.Size(230, 20)
        Me.txtLocatie.TabIndex = 13
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(440, 65)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl17.TabIndex = 12
        Me.LabelControl17.Text = "Locatie"
        '
        'txtGeoCode
        '
        Me.txtGeoCode.Location = New System.Drawing.Point(495, 37)
        Me.txtGeoCode.Name = "txtGeoCode"
        Me.txtGeoCode.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtGeoCode.Size = New System.Drawing.Size(230, 20)
        Me.txtGeoCode.TabIndex = 11
        '
        'lblGeoCode
        '
        Me.lblGeoCode.Location = New System.Drawing.Point(425, 40)
        Me.lblGeoCode.Name = "lblGeoCode"
        Me.lblGeoCode.Size = New System.Drawing.Size(49, 13)
        Me.lblGeoCode.TabIndex = 10
        Me.lblGeoCode.Text = "Geo code:"
        '
        'txtUrlWebsite
        '
        Me.txtUrlWebsite.Location = New System.Drawing.Point(495, 11)
        Me.txtUrlWebsite.Name = "txtUrlWebsite"
        Me.txtUrlWebsite.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtUrlWebsite.Size = New System.Drawing.Size(230, 20)
        Me.txtUrlWebsite.TabIndex = 9
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(417, 14)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl1.TabIndex = 8
        Me.LabelControl1.Text = "Url website:"
        '
        'txtPlaats
        '
        Me.txtPlaats.Location = New System.Drawing.Point(111, 63)
        Me.txtPlaats.Name = "txtPlaats"
        Me.txtPlaats.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtPlaats.Size = New System.Drawing.Size(230, 20)
        Me.txtPlaats.TabIndex = 7
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(40, 66)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(33, 13)
        Me.LabelControl9.TabIndex = 6
        Me.LabelControl9.Text = "Plaats:"
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(111, 11)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtPostcode.Size = New System.Drawing.Size(230, 20)
        Me.txtPostcode.TabIndex = 5
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(24, 14)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl8.TabIndex = 4
        Me.LabelControl8.Text = "Postcode:"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(40, 40)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl7.TabIndex = 2
        Me.LabelControl7.Text = "Adres:"
        '
        'txtAdres
        '
        Me.txtAdres.Location = New System.Drawing.Point(111, 37)
        Me.txtAdres.Name = "txtAdres"
        Me.txtAdres.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAdres.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAdres.Size = New System.Drawing.Size(230, 20)
        Me.txtAdres.TabIndex = 3
        '
        'tabMemo
        '
        Me.tabMemo.Controls.Add(Me.GroupMemo)
        Me.tabMemo.Name = "tabMemo"
        Me.tabMemo.Size = New System.Drawing.Size(917, 148)
        Me.tabMemo.Text = "Memo"
        '
        'GroupMemo
        '
        Me.GroupMemo.Controls.Add(Me.txtMemo)
        Me.GroupMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupMemo.Location = New System.Drawing.Point(0, 0)
        Me.GroupMemo.Name = "GroupMemo"
        Me.GroupMemo.Size = New System.Drawing.Size(917, 148)
        Me.GroupMemo.TabIndex = 1
        Me.GroupMemo.Text = "Memo"
        '
        'txtMemo
        '
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemo.Location = New System.Drawing.Point(2, 23)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(913, 123)
        Me.txtMemo.TabIndex = 0
        Me.txtMemo.Text = ""
        '
        'tabTor
        '
        Me.tabTor.Controls.Add(Me.LabelControl51)
        Me.tabTor.Controls.Add(Me.chkToeslagTor)
        Me.tabTor.Controls.Add(Me.LabelControl13)
        Me.tabTor.Controls.Add(Me.LabelControl4)
        Me.tabTor.Controls.Add(Me.txtTorToeslag)
        Me.tabTor.Controls.Add(Me.ComboBoxEdit1)
        Me.tabTor.Controls.Add(Me.LabelControl3)
        Me.tabTor.Controls.Add(Me.cmbTorType)
        Me.tabTor.Controls.Add(Me.LabelControl30)
        Me.tabTor.Controls.Add(Me.LabelControl10)
        Me.tabTor.Controls.Add(Me.txtPass)
        Me.tabTor.Controls.Add(Me.LabelControl11)
        Me.tabTor.Controls.Add(Me.txtUser)
        Me.tabTor.Controls.Add(Me.LabelControl12)
        Me.tabTor.Controls.Add(Me.txtTorAccommodatie)
        Me.tabTor.Name = "tabTor"
        Me.tabTor.Size = New System.Drawing.Size(917, 148)
        Me.tabTor.Text = "TOR koppeling"
        '
        'LabelControl51
        '
        Me.LabelControl51.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)
        Me.LabelControl51.Appearance.Options.UseFont = True
        Me.LabelControl51.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelControl51.Location = New System.Drawing.Point(585, 46)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New System.Drawing.Size(247, 13)
        Me.LabelControl51.TabIndex = 49
        Me.LabelControl51.Text = "Lees dit voordat u de prijzen gaat verhogen"
        '
        'chkToeslagTor
        '
        Me.chkToeslagTor.Location = New System.Drawing.Point(648, 22)
        Me.chkToeslagTor.MenuManager = Me.BarManager1
        Me.chkToeslagTor.Name = "chkToeslagTor"
        Me.chkToeslagTor.Properties.Caption = "Percentage"
        Me.chkToeslagTor.Size = New System.Drawing.Size(86, 20)
        Me.chkToeslagTor.TabIndex = 48
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(740, 26)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(206, 13)
        Me.LabelControl13.TabIndex = 47
        Me.LabelControl13.Text = "(Bedragen worden afgerond in hele euro's)"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Options.UseTextOptions = True
        Me.LabelControl4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl4.Location = New System.Drawing.Point(448, 23)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(130, 16)
        Me.LabelControl4.TabIndex = 46
        Me.LabelControl4.Text = "Prijzen verhogen met"
        '
        'txtTorToeslag
        '
        Me.txtTorToeslag.Location = New System.Drawing.Point(585, 21)
        Me.txtTorToeslag.Name = "txtTorToeslag"
        Me.txtTorToeslag.Properties.Mask.EditMask = "###.##"
        Me.txtTorToeslag.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtTorToeslag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTorToeslag.Size = New System.Drawing.Size(56, 20)
        Me.txtTorToeslag.TabIndex = 45
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.EditValue = "Niet synchroniseren"
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(149, 121)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Properties.Items.AddRange(New Object() {"Niet synchroniseren", "Per nacht", "Per configuratie", "Per plaats", "Per configuratie berekend"})
        Me.ComboBoxEdit1.Properties.PopupSizeable = True
        Me.ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(274, 20)
        Me.ComboBoxEdit1.TabIndex = 17
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(20, 124)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl3.TabIndex = 16
        Me.LabelControl3.Text = "Prijstype:"
        '
        'cmbTorType
        '
        Me.cmbTorType.EditValue = "Texel"
        Me.cmbTorType.Location = New System.Drawing.Point(149, 18)
        Me.cmbTorType.Name = "cmbTorType"
        Me.cmbTorType.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbTorType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTorType.Properties.Items.AddRange(New Object() {"Geen koppeling", "-", "-", "Terschelling (OUD)", "Texel", "Ameland", "Schiermonnikoog", "Terschelling", "Waterland van Friesland"})
        Me.cmbTorType.Properties.PopupSizeable = True
        Me.cmbTorType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbTorType.Size = New System.Drawing.Size(274, 20)
        Me.cmbTorType.TabIndex = 15
        '
        'LabelControl30
        '
        Me.LabelControl30.Location = New System.Drawing.Point(20, 21)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl30.TabIndex = 14
        Me.LabelControl30.Text = "Type:"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(19, 98)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(29, 13)
        Me.LabelControl10.TabIndex = 12
        Me.LabelControl10.Text = "Code:"
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(149, 69)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtPass.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(274, 20)
        Me.txtPass.TabIndex = 11
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(20, 72)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl11.TabIndex = 10
        Me.LabelControl11.Text = "Wachtwoord:"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(149, 43)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtUser.Size = New System.Drawing.Size(274, 20)
        Me.txtUser.TabIndex = 9
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(20, 46)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl12.TabIndex = 8
        Me.LabelControl12.Text = "Gebruikersnaam:"
        '
        'txtTorAccommodatie
        '
        Me.txtTorAccommodatie.Location = New System.Drawing.Point(149, 95)
        Me.txtTorAccommodatie.Name = "txtTorAccommodatie"
        Me.txtTorAccommodatie.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtTorAccommodatie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTorAccommodatie.Properties.PopupSizeable = True
        Me.txtTorAccommodatie.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtTorAccommodatie.Size = New System.Drawing.Size(274, 20)
        Me.txtTorAccommodatie.TabIndex = 13
        '
        'tabCubilis
        '
        Me.tabCubilis.Controls.Add(Me.cmbRateCodes)
        Me.tabCubilis.Controls.Add(Me.LabelControl19)
        Me.tabCubilis.Controls.Add(Me.chkSyncWithChannelManager)
        Me.tabCubilis.Controls.Add(Me.LabelControl2)
        Me.tabCubilis.Controls.Add(Me.cmbCubilis)
        Me.tabCubilis.Name = "tabCubilis"
        Me.tabCubilis.Size = New System.Drawing.Size(917, 148)
        Me.tabCubilis.Text = "Cubilis"
        '
        'cmbRateCodes
        '
        Me.cmbRateCodes.Location = New System.Drawing.Point(116, 70)
        Me.cmbRateCodes.MenuManager = Me.BarManager1
        Me.cmbRateCodes.Name = "cmbRateCodes"
        Me.cmbRateCodes.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbRateCodes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbRateCodes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbRateCodes.Size = New System.Drawing.Size(182, 20)
        Me.cmbRateCodes.TabIndex = 5
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(39, 73)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(49, 13)
        Me.LabelControl19.TabIndex = 4
        Me.LabelControl19.Text = "Rate code"
        '
        'chkSyncWithChannelManager
        '
        Me.chkSyncWithChannelManager.Location = New System.Drawing.Point(116, 50)
        Me.chkSyncWithChannelManager.MenuManager = Me.BarManager1
        Me.chkSyncWithChannelManager.Name = "chkSyncWithChannelManager"
        Me.chkSyncWithChannelManager.Properties.Caption = "Prijzen per nacht synchroniseren met channelmanager"
        Me.chkSyncWithChannelManager.Size = New System.Drawing.Size(511, 20)
        Me.chkSyncWithChannelManager.TabIndex = 2
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(19, 27)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Accommodatie"
        '
        'cmbCubilis
        '
        Me.cmbCubilis.Location = New System.Drawing.Point(116, 24)
        Me.cmbCubilis.MenuManager = Me.BarManager1
        Me.cmbCubilis.Name = "cmbCubilis"
        Me.cmbCubilis.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbCubilis.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbCubilis.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbCubilis.Size = New System.Drawing.Size(182, 20)
        Me.cmbCubilis.TabIndex = 0
        '
        'tabVrijeVelden
        '
        Me.tabVrijeVelden.Controls.Add(Me.LabelControl46)
        Me.tabVrijeVelden.Controls.Add(Me.txtSlagbomen)
        Me.tabVrijeVelden.Controls.Add(Me.txtVrijveld5)
        Me.tabVrijeVelden.Controls.Add(Me.lblVrijveld5)
        Me.tabVrijeVelden.Controls.Add(Me.txtVrijveld4)
        Me.tabVrijeVelden.Controls.Add(Me.lblVrijveld4)
        Me.tabVrijeVelden.Controls.Add(Me.txtVrijveld3)
        Me.tabVrijeVelden.Controls.Add(Me.lblVrijveld3)
        Me.tabVrijeVelden.Controls.Add(Me.txtVrijveld2)
        Me.tabVrijeVelden.Controls.Add(Me.lblVrijveld2)
        Me.tabVrijeVelden.Controls.Add(Me.txtVrijveld1)
        Me.tabVrijeVelden.Controls.Add(Me.lblVrijveld1)
        Me.tabVrijeVelden.Name = "tabVrijeVelden"
        Me.tabVrijeVelden.Size = New System.Drawing.Size(917, 148)
        Me.tabVrijeVelden.Text = "Vrije velden"
        '
        'LabelControl46
        '
        Me.LabelControl46.Location = New System.Drawing.Point(37, 118)
        Me.LabelControl46.Name = "LabelControl46"
        Me.LabelControl46.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl46.TabIndex = 19
        Me.LabelControl46.Text = "Slagbomen"
        '
        'txtSlagbomen
        '
        Me.txtSlagbomen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSlagbomen.Location = New System.Drawing.Point(149, 115)
        Me.txtSlagbomen.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSlagbomen.MenuManager = Me.BarManager1
        Me.txtSlagbomen.Name = "txtSlagbomen"
        Me.txtSlagbomen.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.Manual
        Me.txtSlagbomen.Properties.Separators.AddRange(New String() {","})
        Me.txtSlagbomen.Size = New System.Drawing.Size(577, 20)
        Me.txtSlagbomen.TabIndex = 18
        '
        'txtVrijveld5
        '
        Me.txtVrijveld5.Location = New System.Drawing.Point(520, 42)
        Me.txtVrijveld5.Name = "txtVrijveld5"
        Me.txtVrijveld5.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtVrijveld5.Size = New System.Drawing.Size(230, 20)
        Me.txtVrijveld5.TabIndex = 13
        '
        'lblVrijveld5
        '
        Me.lblVrijveld5.Location = New System.Drawing.Point(442, 45)
        Me.lblVrijveld5.Name = "lblVrijveld5"
        Me.lblVrijveld5.Size = New System.Drawing.Size(48, 13)
        Me.lblVrijveld5.TabIndex = 12
        Me.lblVrijveld5.Text = "Vrijveld 5:"
        '
        'txtVrijveld4
        '
        Me.txtVrijveld4.Location = New System.Drawing.Point(520, 11)
        Me.txtVrijveld4.Name = "txtVrijveld4"
        Me.txtVrijveld4.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtVrijveld4.Size = New System.Drawing.Size(230, 20)
        Me.txtVrijveld4.TabIndex = 11
        '
        'lblVrijveld4
        '
        Me.lblVrijveld4.Location = New System.Drawing.Point(442, 14)
        Me.lblVrijveld4.Name = "lblVrijveld4"
        Me.lblVrijveld4.Size = New System.Drawing.Size(48, 13)
        Me.lblVrijveld4.TabIndex = 10
        Me.lblVrijveld4.Text = "Vrijveld 4:"
        '
        'txtVrijveld3
        '
        Me.txtVrijveld3.Location = New System.Drawing.Point(149, 73)
        Me.txtVrijveld3.Name = "txtVrijveld3"
        Me.txtVrijveld3.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtVrijveld3.Size = New System.Drawing.Size(230, 20)
        Me.txtVrijveld3.TabIndex = 9
        '
        'lblVrijveld3
        '
        Me.lblVrijveld3.Location = New System.Drawing.Point(37, 76)
        Me.lblVrijveld3.Name = "lblVrijveld3"
        Me.lblVrijveld3.Size = New System.Drawing.Size(48, 13)
        Me.lblVrijveld3.TabIndex = 8
        Me.lblVrijveld3.Text = "Vrijveld 3:"
        '
        'txtVrijveld2
        '
        Me.txtVrijveld2.Location = New System.Drawing.Point(149, 42)
        Me.txtVrijveld2.Name = "txtVrijveld2"
        Me.txtVrijveld2.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtVrijveld2.Size = New System.Drawing.Size(230, 20)
        Me.txtVrijveld2.TabIndex = 7
        '
        'lblVrijveld2
        '
        Me.lblVrijveld2.Location = New System.Drawing.Point(37, 45)
        Me.lblVrijveld2.Name = "lblVrijveld2"
        Me.lblVrijveld2.Size = New System.Drawing.Size(48, 13)
        Me.lblVrijveld2.TabIndex = 6
        Me.lblVrijveld2.Text = "Vrijveld 2:"
        '
        'txtVrijveld1
        '
        Me.txtVrijveld1.Location = New System.Drawing.Point(149, 11)
        Me.txtVrijveld1.Name = "txtVrijveld1"
        Me.txtVrijveld1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtVrijveld1.Size = New System.Drawing.Size(230, 20)
        Me.txtVrijveld1.TabIndex = 5
        '
        'lblVrijveld1
        '
        Me.lblVrijveld1.Location = New System.Drawing.Point(37, 11)
        Me.lblVrijveld1.Name = "lblVrijveld1"
        Me.lblVrijveld1.Size = New System.Drawing.Size(48, 13)
        Me.lblVrijveld1.TabIndex = 4
        Me.lblVrijveld1.Text = "Vrijveld 1:"
        '
        'tabBlokkering
        '
        Me.tabBlokkering.Controls.Add(Me.GridControlBlokkering)
        Me.tabBlokkering.Name = "tabBlokkering"
        Me.tabBlokkering.Size = New System.Drawing.Size(917, 148)
        Me.tabBlokkering.Text = "Blokkering"
        '
        'GridControlBlokkering
        '
        Me.GridControlBlokkering.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlBlokkering.Location = New System.Drawing.Point(0, 0)
        Me.GridControlBlokkering.MainView = Me.GridViewBlokkering
        Me.GridControlBlokkering.Name = "GridControlBlokkering"
        Me.GridControlBlokkering.Size = New System.Drawing.Size(917, 148)
        Me.GridControlBlokkering.TabIndex = 1
        Me.GridControlBlokkering.UseEmbeddedNavigator = True
        Me.GridControlBlokkering.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewBlokkering})
        '
        'GridViewBlokkering
        '
        Me.GridViewBlokkering.DetailHeight = 239
        Me.GridViewBlokkering.FixedLineWidth = 1
        Me.GridViewBlokkering.GridControl = Me.GridControlBlokkering
        Me.GridViewBlokkering.Name = "GridViewBlokkering"
        Me.GridViewBlokkering.OptionsView.ColumnAutoWidth = False
        Me.GridViewBlokkering.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewBlokkering.OptionsView.ShowGroupPanel = False
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.tabSeoLanden)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(917, 148)
        Me.XtraTabPage4.Text = "SEO && Social"
        '
        'tabSeoLanden
        '
        Me.tabSeoLanden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabSeoLanden.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabSeoLanden.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.tabSeoLanden.Location = New System.Drawing.Point(4, 3)
        Me.tabSeoLanden.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabSeoLanden.Name = "tabSeoLanden"
        Me.tabSeoLanden.SelectedTabPage = Me.XtraTabPage7
        Me.tabSeoLanden.Size = New System.Drawing.Size(699, 136)
        Me.tabSeoLanden.TabIndex = 14
        Me.tabSeoLanden.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage7})
        '
        'XtraTabPage7
        '
        Me.XtraTabPage7.Controls.Add(Me.PanelControl1)
        Me.XtraTabPage7.Name = "XtraTabPage7"
        Me.XtraTabPage7.Size = New System.Drawing.Size(697, 111)
        Me.XtraTabPage7.Text = "Nederland"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.txtMetaKeywords)
        Me.PanelControl1.Controls.Add(Me.LabelControl22)
        Me.PanelControl1.Controls.Add(Me.LabelControl24)
        Me.PanelControl1.Controls.Add(Me.txtSeoTitle)
        Me.PanelControl1.Controls.Add(Me.txtSocialDescription)
        Me.PanelControl1.Controls.Add(Me.txtMetaDescription)
        Me.PanelControl1.Controls.Add(Me.txtSocialTitle)
        Me.PanelControl1.Controls.Add(Me.LabelControl20)
        Me.PanelControl1.Controls.Add(Me.LabelControl23)
        Me.PanelControl1.Controls.Add(Me.LabelControl21)
        Me.PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(663, 98)
        Me.PanelControl1.TabIndex = 10
        '
        'txtMetaKeywords
        '
        Me.txtMetaKeywords.Location = New System.Drawing.Point(104, 64)
        Me.txtMetaKeywords.Name = "txtMetaKeywords"
        Me.txtMetaKeywords.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMetaKeywords.Properties.MaxLength = 255
        Me.txtMetaKeywords.Size = New System.Drawing.Size(521, 29)
        Me.txtMetaKeywords.TabIndex = 9
        '
        'LabelControl22
        '
        Me.LabelControl22.Location = New System.Drawing.Point(11, 67)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl22.TabIndex = 8
        Me.LabelControl22.Text = "Meta-keywords:"
        '
        'LabelControl24
        '
        Me.LabelControl24.Location = New System.Drawing.Point(341, 31)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(86, 13)
        Me.LabelControl24.TabIndex = 12
        Me.LabelControl24.Text = "Social description:"
        '
        'txtSeoTitle
        '
        Me.txtSeoTitle.Location = New System.Drawing.Point(104, 2)
        Me.txtSeoTitle.Name = "txtSeoTitle"
        Me.txtSeoTitle.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSeoTitle.Properties.MaxLength = 60
        Me.txtSeoTitle.Size = New System.Drawing.Size(191, 20)
        Me.txtSeoTitle.TabIndex = 5
        '
        'txtSocialDescription
        '
        Me.txtSocialDescription.Location = New System.Drawing.Point(434, 28)
        Me.txtSocialDescription.Name = "txtSocialDescription"
        Me.txtSocialDescription.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSocialDescription.Properties.MaxLength = 160
        Me.txtSocialDescription.Size = New System.Drawing.Size(191, 30)
        Me.txtSocialDescription.TabIndex = 13
        '
        'txtMetaDescription
        '
        Me.txtMetaDescription.Location = New System.Drawing.Point(104, 28)
        Me.txtMetaDescription.Name = "txtMetaDescription"
        Me.txtMetaDescription.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMetaDescription.Properties.MaxLength = 160
        Me.txtMetaDescription.Size = New System.Drawing.Size(191, 30)
        Me.txtMetaDescription.TabIndex = 7
        '
        'txtSocialTitle
        '
        Me.txtSocialTitle.Location = New System.Drawing.Point(434, 2)
        Me.txtSocialTitle.Name = "txtSocialTitle"
        Me.txtSocialTitle.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSocialTitle.Properties.MaxLength = 60
        Me.txtSocialTitle.Size = New System.Drawing.Size(191, 20)
        Me.txtSocialTitle.TabIndex = 11
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(11, 5)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl20.TabIndex = 4
        Me.LabelControl20.Text = "Titel:"
        '
        'LabelControl23
        '
        Me.LabelControl23.Location = New System.Drawing.Point(341, 5)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(83, 13)
        Me.LabelControl23.TabIndex = 10
        Me.LabelControl23.Text = "Social media titel:"
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(11, 31)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(84, 13)
        Me.LabelControl21.TabIndex = 6
        Me.LabelControl21.Text = "Meta-description:"
        '
        'XtraTabPage8
        '
        Me.XtraTabPage8.Controls.Add(Me.chkHcontrolSendPlates)
        Me.XtraTabPage8.Controls.Add(Me.chkHControlSendPhone)
        Me.XtraTabPage8.Controls.Add(Me.LabelControl45)
        Me.XtraTabPage8.Controls.Add(Me.txtHcontrolMarginDeparture)
        Me.XtraTabPage8.Controls.Add(Me.lblVerzondenOntvangen)
        Me.XtraTabPage8.Controls.Add(Me.LabelControl40)
        Me.XtraTabPage8.Controls.Add(Me.txtHcontrolPassword)
        Me.XtraTabPage8.Controls.Add(Me.LabelControl29)
        Me.XtraTabPage8.Controls.Add(Me.txtHcontrolSecret)
        Me.XtraTabPage8.Controls.Add(Me.LabelControl27)
        Me.XtraTabPage8.Controls.Add(Me.txtHcontrolEmailLogin)
        Me.XtraTabPage8.Controls.Add(Me.LabelControl28)
        Me.XtraTabPage8.Controls.Add(Me.txtHcontrolMarginArrival)
        Me.XtraTabPage8.Name = "XtraTabPage8"
        Me.XtraTabPage8.Size = New System.Drawing.Size(917, 148)
        Me.XtraTabPage8.Text = "Hcontrol"
        '
        'chkHcontrolSendPlates
        '
        Me.chkHcontrolSendPlates.Location = New System.Drawing.Point(463, 102)
        Me.chkHcontrolSendPlates.MenuManager = Me.BarManager1
        Me.chkHcontrolSendPlates.Name = "chkHcontrolSendPlates"
        Me.chkHcontrolSendPlates.Properties.Caption = "Kentekens sturen (alleen bij slagbomen)"
        Me.chkHcontrolSendPlates.Size = New System.Drawing.Size(349, 20)
        Me.chkHcontrolSendPlates.TabIndex = 27
        '
        'chkHControlSendPhone
        '
        Me.chkHControlSendPhone.Location = New System.Drawing.Point(463, 76)
        Me.chkHControlSendPhone.MenuManager = Me.BarManager1
        Me.chkHControlSendPhone.Name = "chkHControlSendPhone"
        Me.chkHControlSendPhone.Properties.Caption = "Telefoonnummers sturen (alleen internationale nummers)"
        Me.chkHControlSendPhone.Size = New System.Drawing.Size(349, 20)
        Me.chkHControlSendPhone.TabIndex = 26
        '
        'LabelControl45
        '
        Me.LabelControl45.Location = New System.Drawing.Point(463, 53)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(120, 13)
        Me.LabelControl45.TabIndex = 21
        Me.LabelControl45.Text = "Marge in minuten vertrek"
        '
        'txtHcontrolMarginDeparture
        '
        Me.txtHcontrolMarginDeparture.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHcontrolMarginDeparture.Location = New System.Drawing.Point(631, 50)
        Me.txtHcontrolMarginDeparture.Name = "txtHcontrolMarginDeparture"
        Me.txtHcontrolMarginDeparture.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtHcontrolMarginDeparture.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtHcontrolMarginDeparture.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtHcontrolMarginDeparture.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtHcontrolMarginDeparture.Size = New System.Drawing.Size(114, 20)
        Me.txtHcontrolMarginDeparture.TabIndex = 22
        '
        'lblVerzondenOntvangen
        '
        Me.lblVerzondenOntvangen.Location = New System.Drawing.Point(150, 118)
        Me.lblVerzondenOntvangen.Name = "lblVerzondenOntvangen"
        Me.lblVerzondenOntvangen.Size = New System.Drawing.Size(0, 13)
        Me.lblVerzondenOntvangen.TabIndex = 20
        '
        'LabelControl40
        '
        Me.LabelControl40.Location = New System.Drawing.Point(463, 27)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(131, 13)
        Me.LabelControl40.TabIndex = 18
        Me.LabelControl40.Text = "Marge in minuten aankomst"
        '
        'txtHcontrolPassword
        '
        Me.txtHcontrolPassword.Location = New System.Drawing.Point(150, 76)
        Me.txtHcontrolPassword.Name = "txtHcontrolPassword"
        Me.txtHcontrolPassword.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtHcontrolPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    End Sub

End Class
