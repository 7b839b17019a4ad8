Partial Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub InitializeComponentPart3()
        Dim TimeRuler1 As DevExpress.XtraScheduler.TimeRuler = New DevExpress.XtraScheduler.TimeRuler()
        Me.txtHcontrolPassword.Size = New System.Drawing.Size(274, 20)
        Me.txtHcontrolPassword.TabIndex = 17
        '
        'LabelControl29
        '
        Me.LabelControl29.Location = New System.Drawing.Point(41, 79)
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl29.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl29.TabIndex = 16
        Me.LabelControl29.Text = "Wachtwoord"
        '
        'txtHcontrolSecret
        '
        Me.txtHcontrolSecret.Location = New System.Drawing.Point(150, 50)
        Me.txtHcontrolSecret.Name = "txtHcontrolSecret"
        Me.txtHcontrolSecret.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtHcontrolSecret.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtHcontrolSecret.Size = New System.Drawing.Size(274, 20)
        Me.txtHcontrolSecret.TabIndex = 15
        '
        'LabelControl27
        '
        Me.LabelControl27.Location = New System.Drawing.Point(41, 53)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl27.TabIndex = 14
        Me.LabelControl27.Text = "Secret"
        '
        'txtHcontrolEmailLogin
        '
        Me.txtHcontrolEmailLogin.Location = New System.Drawing.Point(150, 24)
        Me.txtHcontrolEmailLogin.Name = "txtHcontrolEmailLogin"
        Me.txtHcontrolEmailLogin.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtHcontrolEmailLogin.Size = New System.Drawing.Size(274, 20)
        Me.txtHcontrolEmailLogin.TabIndex = 13
        '
        'LabelControl28
        '
        Me.LabelControl28.Location = New System.Drawing.Point(41, 27)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl28.TabIndex = 12
        Me.LabelControl28.Text = "Email"
        '
        'txtHcontrolMarginArrival
        '
        Me.txtHcontrolMarginArrival.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHcontrolMarginArrival.Location = New System.Drawing.Point(631, 24)
        Me.txtHcontrolMarginArrival.Name = "txtHcontrolMarginArrival"
        CType(Me.txtHcontrolMarginArrival.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.txtHcontrolMarginArrival.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        CType(Me.txtHcontrolMarginArrival.Properties, DevExpress.XtraEditors.Repository.RepositoryItemBaseSpinEdit).EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtHcontrolMarginArrival.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtHcontrolMarginArrival.Size = New System.Drawing.Size(114, 20)
        Me.txtHcontrolMarginArrival.TabIndex = 19
        '
        'tabpageIcal
        '
        Me.tabpageIcal.Controls.Add(Me.LabelControl32)
        Me.tabpageIcal.Controls.Add(Me.LabelControl31)
        Me.tabpageIcal.Controls.Add(Me.txtIcalUrl)
        Me.tabpageIcal.Controls.Add(Me.TokenEdit1)
        Me.tabpageIcal.Margin = New System.Windows.Forms.Padding(2)
        Me.tabpageIcal.Name = "tabpageIcal"
        Me.tabpageIcal.Size = New System.Drawing.Size(917, 148)
        Me.tabpageIcal.Text = "iCal"
        '
        'LabelControl32
        '
        Me.LabelControl32.Location = New System.Drawing.Point(15, 14)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New System.Drawing.Size(129, 13)
        Me.LabelControl32.TabIndex = 4
        Me.LabelControl32.Text = "iCal url deze accommodatie"
        '
        'LabelControl31
        '
        Me.LabelControl31.Location = New System.Drawing.Point(15, 40)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(116, 13)
        Me.LabelControl31.TabIndex = 3
        Me.LabelControl31.Text = "Te importeren kalenders"
        '
        'txtIcalUrl
        '
        Me.txtIcalUrl.Location = New System.Drawing.Point(189, 11)
        Me.txtIcalUrl.Name = "txtIcalUrl"
        Me.txtIcalUrl.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.txtIcalUrl.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).ReadOnly = True
        Me.txtIcalUrl.Size = New System.Drawing.Size(576, 20)
        Me.txtIcalUrl.TabIndex = 2
        '
        'TokenEdit1
        '
        Me.TokenEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TokenEdit1.Location = New System.Drawing.Point(188, 37)
        Me.TokenEdit1.Margin = New System.Windows.Forms.Padding(2)
        Me.TokenEdit1.MenuManager = Me.BarManager1
        Me.TokenEdit1.Name = "TokenEdit1"
        Me.TokenEdit1.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.Manual
        Me.TokenEdit1.Properties.Separators.AddRange(New String() {","})
        Me.TokenEdit1.Size = New System.Drawing.Size(577, 20)
        Me.TokenEdit1.TabIndex = 0
        '
        'tabLegionella
        '
        Me.tabLegionella.Controls.Add(Me.LabelControl54)
        Me.tabLegionella.Controls.Add(Me.txtLegionellaApiKey)
        Me.tabLegionella.Controls.Add(Me.LabelControl55)
        Me.tabLegionella.Controls.Add(Me.txtLocationId)
        Me.tabLegionella.Margin = New System.Windows.Forms.Padding(2)
        Me.tabLegionella.Name = "tabLegionella"
        Me.tabLegionella.Size = New System.Drawing.Size(917, 148)
        Me.tabLegionella.Text = "Legionellabeheer"
        '
        'LabelControl54
        '
        Me.LabelControl54.Location = New System.Drawing.Point(39, 50)
        Me.LabelControl54.Name = "LabelControl54"
        Me.LabelControl54.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl54.TabIndex = 19
        Me.LabelControl54.Text = "Locatie:"
        '
        'txtLegionellaApiKey
        '
        Me.txtLegionellaApiKey.Location = New System.Drawing.Point(138, 25)
        Me.txtLegionellaApiKey.Name = "txtLegionellaApiKey"
        Me.txtLegionellaApiKey.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtLegionellaApiKey.Size = New System.Drawing.Size(405, 20)
        Me.txtLegionellaApiKey.TabIndex = 18
        '
        'LabelControl55
        '
        Me.LabelControl55.Location = New System.Drawing.Point(39, 28)
        Me.LabelControl55.Name = "LabelControl55"
        Me.LabelControl55.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl55.TabIndex = 17
        Me.LabelControl55.Text = "API Key"
        '
        'txtLocationId
        '
        Me.txtLocationId.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLocationId.Location = New System.Drawing.Point(138, 47)
        Me.txtLocationId.Name = "txtLocationId"
        CType(Me.txtLocationId.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        CType(Me.txtLocationId.Properties, DevExpress.XtraEditors.Repository.RepositoryItemBaseSpinEdit).EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        CType(Me.txtLocationId.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtLocationId.Size = New System.Drawing.Size(109, 20)
        Me.txtLocationId.TabIndex = 20
        '
        'tabWebhotelier
        '
        Me.tabWebhotelier.Controls.Add(Me.LabelControl33)
        Me.tabWebhotelier.Controls.Add(Me.cmbWebhoteliers)
        Me.tabWebhotelier.Margin = New System.Windows.Forms.Padding(2)
        Me.tabWebhotelier.Name = "tabWebhotelier"
        Me.tabWebhotelier.Size = New System.Drawing.Size(917, 148)
        Me.tabWebhotelier.Text = "Webhotelier"
        '
        'LabelControl33
        '
        Me.LabelControl33.Location = New System.Drawing.Point(57, 28)
        Me.LabelControl33.Name = "LabelControl33"
        Me.LabelControl33.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl33.TabIndex = 3
        Me.LabelControl33.Text = "Accommodatie"
        '
        'cmbWebhoteliers
        '
        Me.cmbWebhoteliers.Location = New System.Drawing.Point(150, 25)
        Me.cmbWebhoteliers.MenuManager = Me.BarManager1
        Me.cmbWebhoteliers.Name = "cmbWebhoteliers"
        CType(Me.cmbWebhoteliers.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.cmbWebhoteliers.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        CType(Me.cmbWebhoteliers.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbWebhoteliers.Size = New System.Drawing.Size(182, 20)
        Me.cmbWebhoteliers.TabIndex = 2
        '
        'tabAtLeisure
        '
        Me.tabAtLeisure.Controls.Add(Me.txtAlternatePricecode)
        Me.tabAtLeisure.Controls.Add(Me.chkToeslagAtl)
        Me.tabAtLeisure.Controls.Add(Me.LabelControl35)
        Me.tabAtLeisure.Controls.Add(Me.txtAtlCommission)
        Me.tabAtLeisure.Controls.Add(Me.LabelControl14)
        Me.tabAtLeisure.Controls.Add(Me.LabelControl15)
        Me.tabAtLeisure.Controls.Add(Me.txtAtlToeslag)
        Me.tabAtLeisure.Controls.Add(Me.cmbAtlPrijstype)
        Me.tabAtLeisure.Controls.Add(Me.LabelControl34)
        Me.tabAtLeisure.Controls.Add(Me.LabelControl36)
        Me.tabAtLeisure.Controls.Add(Me.txtAtlWachtwoord)
        Me.tabAtLeisure.Controls.Add(Me.LabelControl37)
        Me.tabAtLeisure.Controls.Add(Me.txtAtlGebruikersnaam)
        Me.tabAtLeisure.Controls.Add(Me.LabelControl38)
        Me.tabAtLeisure.Controls.Add(Me.txtAtlCode)
        Me.tabAtLeisure.Controls.Add(Me.txtAtlPriceCode)
        Me.tabAtLeisure.Name = "tabAtLeisure"
        Me.tabAtLeisure.Size = New System.Drawing.Size(917, 148)
        Me.tabAtLeisure.Text = "@Leisure"
        '
        'txtAlternatePricecode
        '
        Me.txtAlternatePricecode.Appearance.Options.UseTextOptions = True
        Me.txtAlternatePricecode.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtAlternatePricecode.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.txtAlternatePricecode.Location = New System.Drawing.Point(32, 119)
        Me.txtAlternatePricecode.Name = "txtAlternatePricecode"
        Me.txtAlternatePricecode.Size = New System.Drawing.Size(135, 20)
        Me.txtAlternatePricecode.TabIndex = 64
        Me.txtAlternatePricecode.Text = "Alternate pricecode"
        '
        'chkToeslagAtl
        '
        Me.chkToeslagAtl.Location = New System.Drawing.Point(685, 17)
        Me.chkToeslagAtl.MenuManager = Me.BarManager1
        Me.chkToeslagAtl.Name = "chkToeslagAtl"
        Me.chkToeslagAtl.Properties.Caption = "Percentage"
        Me.chkToeslagAtl.Size = New System.Drawing.Size(261, 20)
        Me.chkToeslagAtl.TabIndex = 63
        '
        'LabelControl35
        '
        Me.LabelControl35.Appearance.Options.UseTextOptions = True
        Me.LabelControl35.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl35.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl35.Location = New System.Drawing.Point(493, 61)
        Me.LabelControl35.Name = "LabelControl35"
        Me.LabelControl35.Size = New System.Drawing.Size(123, 20)
        Me.LabelControl35.TabIndex = 62
        Me.LabelControl35.Text = "Commission"
        '
        'txtAtlCommission
        '
        Me.txtAtlCommission.Location = New System.Drawing.Point(622, 62)
        Me.txtAtlCommission.Name = "txtAtlCommission"
        Me.txtAtlCommission.Properties.Mask.EditMask = "P"
        Me.txtAtlCommission.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtAtlCommission.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAtlCommission.Size = New System.Drawing.Size(56, 20)
        Me.txtAtlCommission.TabIndex = 61
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(622, 40)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(206, 13)
        Me.LabelControl14.TabIndex = 60
        Me.LabelControl14.Text = "(Bedragen worden afgerond in hele euro's)"
        '
        'LabelControl15
        '
        Me.LabelControl15.Appearance.Options.UseTextOptions = True
        Me.LabelControl15.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl15.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl15.Location = New System.Drawing.Point(446, 18)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(171, 16)
        Me.LabelControl15.TabIndex = 59
        Me.LabelControl15.Text = "Prijzen verhogen met"
        '
        'txtAtlToeslag
        '
        Me.txtAtlToeslag.Location = New System.Drawing.Point(622, 16)
        Me.txtAtlToeslag.Name = "txtAtlToeslag"
        Me.txtAtlToeslag.Properties.Mask.EditMask = "###.##"
        Me.txtAtlToeslag.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtAtlToeslag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAtlToeslag.Size = New System.Drawing.Size(56, 20)
        Me.txtAtlToeslag.TabIndex = 58
        '
        'cmbAtlPrijstype
        '
        Me.cmbAtlPrijstype.EditValue = "Niet synchroniseren"
        Me.cmbAtlPrijstype.Location = New System.Drawing.Point(173, 93)
        Me.cmbAtlPrijstype.Name = "cmbAtlPrijstype"
        CType(Me.cmbAtlPrijstype.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.cmbAtlPrijstype.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.cmbAtlPrijstype.Properties.Items.AddRange(New Object() {"Niet synchroniseren", "Per nacht", "Per periode", "Per periode berekend"})
        CType(Me.cmbAtlPrijstype.Properties, DevExpress.XtraEditors.Repository.RepositoryItemPopupBaseAutoSearchEdit).PopupSizeable = True
        CType(Me.cmbAtlPrijstype.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbAtlPrijstype.Size = New System.Drawing.Size(274, 20)
        Me.cmbAtlPrijstype.TabIndex = 57
        '
        'LabelControl34
        '
        Me.LabelControl34.Appearance.Options.UseTextOptions = True
        Me.LabelControl34.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl34.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl34.Location = New System.Drawing.Point(30, 94)
        Me.LabelControl34.Name = "LabelControl34"
        Me.LabelControl34.Size = New System.Drawing.Size(135, 16)
        Me.LabelControl34.TabIndex = 56
        Me.LabelControl34.Text = "Prijstype"
        '
        'LabelControl36
        '
        Me.LabelControl36.Appearance.Options.UseTextOptions = True
        Me.LabelControl36.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl36.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl36.Location = New System.Drawing.Point(30, 67)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New System.Drawing.Size(135, 18)
        Me.LabelControl36.TabIndex = 52
        Me.LabelControl36.Text = "Code"
        '
        'txtAtlWachtwoord
        '
        Me.txtAtlWachtwoord.Location = New System.Drawing.Point(173, 41)
        Me.txtAtlWachtwoord.Name = "txtAtlWachtwoord"
        Me.txtAtlWachtwoord.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAtlWachtwoord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAtlWachtwoord.Size = New System.Drawing.Size(274, 20)
        Me.txtAtlWachtwoord.TabIndex = 51
        '
        'LabelControl37
        '
        Me.LabelControl37.Appearance.Options.UseTextOptions = True
        Me.LabelControl37.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl37.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl37.Location = New System.Drawing.Point(30, 42)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(135, 15)
        Me.LabelControl37.TabIndex = 50
        Me.LabelControl37.Text = "Wachtwoord"
        '
        'txtAtlGebruikersnaam
        '
        Me.txtAtlGebruikersnaam.Location = New System.Drawing.Point(173, 15)
        Me.txtAtlGebruikersnaam.Name = "txtAtlGebruikersnaam"
        Me.txtAtlGebruikersnaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAtlGebruikersnaam.Size = New System.Drawing.Size(274, 20)
        Me.txtAtlGebruikersnaam.TabIndex = 49
        '
        'LabelControl38
        '
        Me.LabelControl38.Appearance.Options.UseTextOptions = True
        Me.LabelControl38.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl38.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl38.Location = New System.Drawing.Point(30, 17)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(135, 15)
        Me.LabelControl38.TabIndex = 48
        Me.LabelControl38.Text = "Gebruikersnaam"
        '
        'txtAtlCode
        '
        Me.txtAtlCode.Location = New System.Drawing.Point(173, 67)
        Me.txtAtlCode.Name = "txtAtlCode"
        CType(Me.txtAtlCode.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.txtAtlCode.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        CType(Me.txtAtlCode.Properties, DevExpress.XtraEditors.Repository.RepositoryItemPopupBaseAutoSearchEdit).PopupSizeable = True
        CType(Me.txtAtlCode.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.txtAtlCode.Size = New System.Drawing.Size(274, 20)
        Me.txtAtlCode.TabIndex = 53
        '
        'txtAtlPriceCode
        '
        Me.txtAtlPriceCode.Location = New System.Drawing.Point(173, 119)
        Me.txtAtlPriceCode.Name = "txtAtlPriceCode"
        Me.txtAtlPriceCode.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAtlPriceCode.Size = New System.Drawing.Size(274, 20)
        Me.txtAtlPriceCode.TabIndex = 65
        '
        'tabBookingCom
        '
        Me.tabBookingCom.Controls.Add(Me.BookingComAmountsAreRoundedInEuros)
        Me.tabBookingCom.Controls.Add(Me.BookingComToeslagLabelControl)
        Me.tabBookingCom.Controls.Add(Me.BookingComIsToeslagPercentageCheckEdit)
        Me.tabBookingCom.Controls.Add(Me.BookingComToeslagTextEdit)
        Me.tabBookingCom.Controls.Add(Me.BookingComSyncPricesCheckEdit)
        Me.tabBookingCom.Controls.Add(Me.BookingComRateCodeTextEdit)
        Me.tabBookingCom.Controls.Add(Me.BookingComRoomCodeTextEdit)
        Me.tabBookingCom.Controls.Add(Me.BookingComRateCodeLabelControl)
        Me.tabBookingCom.Controls.Add(Me.BookingComRoomCodeLabelControl)
        Me.tabBookingCom.Name = "tabBookingCom"
        Me.tabBookingCom.Size = New System.Drawing.Size(917, 148)
        Me.tabBookingCom.Text = "Booking.com"
        '
        'BookingComAmountsAreRoundedInEuros
        '
        Me.BookingComAmountsAreRoundedInEuros.Location = New System.Drawing.Point(405, 48)
        Me.BookingComAmountsAreRoundedInEuros.Name = "BookingComAmountsAreRoundedInEuros"
        Me.BookingComAmountsAreRoundedInEuros.Size = New System.Drawing.Size(206, 13)
        Me.BookingComAmountsAreRoundedInEuros.TabIndex = 8
        Me.BookingComAmountsAreRoundedInEuros.Text = "(Bedragen worden afgerond in hele euro's)"
        '
        'BookingComToeslagLabelControl
        '
        Me.BookingComToeslagLabelControl.Appearance.Options.UseTextOptions = True
        Me.BookingComToeslagLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.BookingComToeslagLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.BookingComToeslagLabelControl.Location = New System.Drawing.Point(251, 24)
        Me.BookingComToeslagLabelControl.Name = "BookingComToeslagLabelControl"
        Me.BookingComToeslagLabelControl.Size = New System.Drawing.Size(146, 15)
        Me.BookingComToeslagLabelControl.TabIndex = 7
        Me.BookingComToeslagLabelControl.Text = "Prijzen verhogen met"
        '
        'BookingComIsToeslagPercentageCheckEdit
        '
        Me.BookingComIsToeslagPercentageCheckEdit.EditValue = True
        Me.BookingComIsToeslagPercentageCheckEdit.Location = New System.Drawing.Point(474, 22)
        Me.BookingComIsToeslagPercentageCheckEdit.MenuManager = Me.BarManager1
        Me.BookingComIsToeslagPercentageCheckEdit.Name = "BookingComIsToeslagPercentageCheckEdit"
        Me.BookingComIsToeslagPercentageCheckEdit.Properties.Caption = "Percentage"
        Me.BookingComIsToeslagPercentageCheckEdit.Size = New System.Drawing.Size(225, 20)
        Me.BookingComIsToeslagPercentageCheckEdit.TabIndex = 6
        '
        'BookingComToeslagTextEdit
        '
        Me.BookingComToeslagTextEdit.Location = New System.Drawing.Point(405, 21)
        Me.BookingComToeslagTextEdit.MenuManager = Me.BarManager1
        Me.BookingComToeslagTextEdit.Name = "BookingComToeslagTextEdit"
        Me.BookingComToeslagTextEdit.Properties.Mask.EditMask = "###.##"
        Me.BookingComToeslagTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.BookingComToeslagTextEdit.Size = New System.Drawing.Size(63, 20)
        Me.BookingComToeslagTextEdit.TabIndex = 5
        '
        'BookingComSyncPricesCheckEdit
        '
        Me.BookingComSyncPricesCheckEdit.Location = New System.Drawing.Point(107, 65)
        Me.BookingComSyncPricesCheckEdit.MenuManager = Me.BarManager1
        Me.BookingComSyncPricesCheckEdit.Name = "BookingComSyncPricesCheckEdit"
        Me.BookingComSyncPricesCheckEdit.Properties.Caption = "Prijzen per nacht synchroniseren"
        Me.BookingComSyncPricesCheckEdit.Size = New System.Drawing.Size(439, 20)
        Me.BookingComSyncPricesCheckEdit.TabIndex = 4
        '
        'BookingComRateCodeTextEdit
        '
        Me.BookingComRateCodeTextEdit.Location = New System.Drawing.Point(107, 39)
        Me.BookingComRateCodeTextEdit.MenuManager = Me.BarManager1
        Me.BookingComRateCodeTextEdit.Name = "BookingComRateCodeTextEdit"
        Me.BookingComRateCodeTextEdit.Size = New System.Drawing.Size(120, 20)
        Me.BookingComRateCodeTextEdit.TabIndex = 3
        '
        'BookingComRoomCodeTextEdit
        '
        Me.BookingComRoomCodeTextEdit.Location = New System.Drawing.Point(107, 11)
        Me.BookingComRoomCodeTextEdit.MenuManager = Me.BarManager1
        Me.BookingComRoomCodeTextEdit.Name = "BookingComRoomCodeTextEdit"
        Me.BookingComRoomCodeTextEdit.Size = New System.Drawing.Size(120, 20)
        Me.BookingComRoomCodeTextEdit.TabIndex = 2
        '
        'BookingComRateCodeLabelControl
        '
        Me.BookingComRateCodeLabelControl.Location = New System.Drawing.Point(16, 42)
        Me.BookingComRateCodeLabelControl.Name = "BookingComRateCodeLabelControl"
        Me.BookingComRateCodeLabelControl.Size = New System.Drawing.Size(60, 13)
        Me.BookingComRateCodeLabelControl.TabIndex = 1
        Me.BookingComRateCodeLabelControl.Text = "Rate plan ID"
        '
        'BookingComRoomCodeLabelControl
        '
        Me.BookingComRoomCodeLabelControl.Location = New System.Drawing.Point(33, 17)
        Me.BookingComRoomCodeLabelControl.Name = "BookingComRoomCodeLabelControl"
        Me.BookingComRoomCodeLabelControl.Size = New System.Drawing.Size(41, 13)
        Me.BookingComRoomCodeLabelControl.TabIndex = 0
        Me.BookingComRoomCodeLabelControl.Text = "Room ID"
        '
        'tabTapkey
        '
        Me.tabTapkey.Controls.Add(Me.LabelControl44)
        Me.tabTapkey.Controls.Add(Me.txtTapKeyMargingArrival)
        Me.tabTapkey.Controls.Add(Me.lbltapkeylastupdate)
        Me.tabTapkey.Controls.Add(Me.LabelControl42)
        Me.tabTapkey.Controls.Add(Me.txtTapkeyMarginDeparture)
        Me.tabTapkey.Controls.Add(Me.LabelControl41)
        Me.tabTapkey.Controls.Add(Me.TokenEdit2)
        Me.tabTapkey.Name = "tabTapkey"
        Me.tabTapkey.Size = New System.Drawing.Size(917, 148)
        Me.tabTapkey.Text = "TapKey"
        '
        'LabelControl44
        '
        Me.LabelControl44.Location = New System.Drawing.Point(21, 42)
        Me.LabelControl44.Name = "LabelControl44"
        Me.LabelControl44.Size = New System.Drawing.Size(131, 13)
        Me.LabelControl44.TabIndex = 23
        Me.LabelControl44.Text = "Marge in minuten aankomst"
        '
        'txtTapKeyMargingArrival
        '
        Me.txtTapKeyMargingArrival.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTapKeyMargingArrival.Location = New System.Drawing.Point(185, 39)
        Me.txtTapKeyMargingArrival.Name = "txtTapKeyMargingArrival"
        CType(Me.txtTapKeyMargingArrival.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.txtTapKeyMargingArrival.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        CType(Me.txtTapKeyMargingArrival.Properties, DevExpress.XtraEditors.Repository.RepositoryItemBaseSpinEdit).EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtTapKeyMargingArrival.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtTapKeyMargingArrival.Size = New System.Drawing.Size(114, 20)
        Me.txtTapKeyMargingArrival.TabIndex = 24
        '
        'lbltapkeylastupdate
        '
        Me.lbltapkeylastupdate.Location = New System.Drawing.Point(185, 94)
        Me.lbltapkeylastupdate.Name = "lbltapkeylastupdate"
        Me.lbltapkeylastupdate.Size = New System.Drawing.Size(0, 13)
        Me.lbltapkeylastupdate.TabIndex = 22
        '
        'LabelControl42
        '
        Me.LabelControl42.Location = New System.Drawing.Point(21, 66)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(120, 13)
        Me.LabelControl42.TabIndex = 20
        Me.LabelControl42.Text = "Marge in minuten vertrek"
        '
        'txtTapkeyMarginDeparture
        '
        Me.txtTapkeyMarginDeparture.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTapkeyMarginDeparture.Location = New System.Drawing.Point(185, 63)
        Me.txtTapkeyMarginDeparture.Name = "txtTapkeyMarginDeparture"
        CType(Me.txtTapkeyMarginDeparture.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.txtTapkeyMarginDeparture.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        CType(Me.txtTapkeyMarginDeparture.Properties, DevExpress.XtraEditors.Repository.RepositoryItemBaseSpinEdit).EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtTapkeyMarginDeparture.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtTapkeyMarginDeparture.Size = New System.Drawing.Size(114, 20)
        Me.txtTapkeyMarginDeparture.TabIndex = 21
        '
        'LabelControl41
        '
        Me.LabelControl41.Location = New System.Drawing.Point(21, 18)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(88, 13)
        Me.LabelControl41.TabIndex = 5
        Me.LabelControl41.Text = "Gekoppelde sloten"
        '
        'TokenEdit2
        '
        Me.TokenEdit2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TokenEdit2.Location = New System.Drawing.Point(185, 14)
        Me.TokenEdit2.Margin = New System.Windows.Forms.Padding(2)
        Me.TokenEdit2.MenuManager = Me.BarManager1
        Me.TokenEdit2.Name = "TokenEdit2"
        Me.TokenEdit2.Properties.AutoHeightMode = DevExpress.XtraEditors.TokenEditAutoHeightMode.RestrictedExpand
        Me.TokenEdit2.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.Manual
        Me.TokenEdit2.Properties.MaxExpandLines = 1
        Me.TokenEdit2.Properties.Separators.AddRange(New String() {","})
        Me.TokenEdit2.Size = New System.Drawing.Size(577, 20)
        Me.TokenEdit2.TabIndex = 4
        '
        'tabConnections
        '
        Me.tabConnections.Controls.Add(Me.LabelControl50)
        Me.tabConnections.Controls.Add(Me.txtHotek)
        Me.tabConnections.Controls.Add(Me.LabelControl43)
        Me.tabConnections.Controls.Add(Me.chkHotekDoors)
        Me.tabConnections.Name = "tabConnections"
        Me.tabConnections.Size = New System.Drawing.Size(917, 148)
        Me.tabConnections.Text = "Koppelingen"
        '
        'LabelControl50
        '
        Me.LabelControl50.Location = New System.Drawing.Point(394, 28)
        Me.LabelControl50.Name = "LabelControl50"
        Me.LabelControl50.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl50.TabIndex = 14
        Me.LabelControl50.Text = "Doors:"
        '
        'txtHotek
        '
        Me.txtHotek.Location = New System.Drawing.Point(120, 25)
        Me.txtHotek.Name = "txtHotek"
        Me.txtHotek.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtHotek.Properties.MaxLength = 50
        Me.txtHotek.Size = New System.Drawing.Size(230, 20)
        Me.txtHotek.TabIndex = 13
        '
        'LabelControl43
        '
        Me.LabelControl43.Location = New System.Drawing.Point(42, 28)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl43.TabIndex = 12
        Me.LabelControl43.Text = "Hotek:"
        '
        'chkHotekDoors
        '
        Me.chkHotekDoors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHotekDoors.EditValue = ""
        Me.chkHotekDoors.Location = New System.Drawing.Point(432, 25)
        Me.chkHotekDoors.Name = "chkHotekDoors"
        CType(Me.chkHotekDoors.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.chkHotekDoors.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.chkHotekDoors.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Door 0001"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", "Door 0002"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("3", "Door 0003"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", "Door 0004"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("5", "Door 0005"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("6", "Door 0006"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("7", "Door 0007"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", "Door 0008"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("9", "Door 0009"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("10", "Door 0010"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("11", "Door 0011"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("12", "Door 0012"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("13", "Door 0013"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("14", "Door 0014"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("15", "Door 0015")})
        Me.chkHotekDoors.Properties.MaxLength = 50
        Me.chkHotekDoors.Size = New System.Drawing.Size(480, 20)
        Me.chkHotekDoors.TabIndex = 15
        '
        'tabAirbnb
        '
        Me.tabAirbnb.Controls.Add(Me.SimpleButton6)
        Me.tabAirbnb.Controls.Add(Me.SimpleButton5)
        Me.tabAirbnb.Controls.Add(Me.SimpleButton4)
        Me.tabAirbnb.Controls.Add(Me.SimpleButton3)
        Me.tabAirbnb.Controls.Add(Me.btnListings)
        Me.tabAirbnb.Controls.Add(Me.LabelControl47)
        Me.tabAirbnb.Controls.Add(Me.LabelControl48)
        Me.tabAirbnb.Controls.Add(Me.chkAirbnbIsPercentage)
        Me.tabAirbnb.Controls.Add(Me.txtAirbnbPrijsverhogenMet)
        Me.tabAirbnb.Controls.Add(Me.LabelControl49)
        Me.tabAirbnb.Controls.Add(Me.txtAirbnbRoomid)
        Me.tabAirbnb.Name = "tabAirbnb"
        Me.tabAirbnb.Size = New System.Drawing.Size(917, 148)
        Me.tabAirbnb.Text = "Airbnb"
        '
        'SimpleButton6
        '
        Me.SimpleButton6.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SimpleButton6.Location = New System.Drawing.Point(410, 8)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(173, 20)
        Me.SimpleButton6.TabIndex = 30
        Me.SimpleButton6.Text = "Create / Update Listing"
        '
        'SimpleButton5
        '
        Me.SimpleButton5.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SimpleButton5.Location = New System.Drawing.Point(410, 57)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(173, 20)
        Me.SimpleButton5.TabIndex = 29
        Me.SimpleButton5.Text = "Update availability settings"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SimpleButton4.Location = New System.Drawing.Point(410, 83)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(173, 20)
        Me.SimpleButton4.TabIndex = 28
        Me.SimpleButton4.Text = "Update booking settings"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SimpleButton3.Location = New System.Drawing.Point(410, 32)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(173, 20)
        Me.SimpleButton3.TabIndex = 27
        Me.SimpleButton3.Text = "Update standard price settings"
        '
        'btnListings
        '
        Me.btnListings.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnListings.Location = New System.Drawing.Point(158, 7)
        Me.btnListings.Name = "btnListings"
        Me.btnListings.Size = New System.Drawing.Size(76, 20)
        Me.btnListings.TabIndex = 25
        Me.btnListings.Text = "Get listings"
        '
        'LabelControl47
        '
        Me.LabelControl47.Location = New System.Drawing.Point(158, 85)
        Me.LabelControl47.Name = "LabelControl47"
        Me.LabelControl47.Size = New System.Drawing.Size(206, 13)
        Me.LabelControl47.TabIndex = 14
        Me.LabelControl47.Text = "(Bedragen worden afgerond in hele euro's)"
        '
        'LabelControl48
        '
        Me.LabelControl48.Appearance.Options.UseTextOptions = True
        Me.LabelControl48.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl48.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl48.Location = New System.Drawing.Point(4, 61)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New System.Drawing.Size(146, 15)
        Me.LabelControl48.TabIndex = 13
        Me.LabelControl48.Text = "Prijzen verhogen met"
        '
        'chkAirbnbIsPercentage
        '
        Me.chkAirbnbIsPercentage.EditValue = True
        Me.chkAirbnbIsPercentage.Location = New System.Drawing.Point(227, 59)
        Me.chkAirbnbIsPercentage.MenuManager = Me.BarManager1
        Me.chkAirbnbIsPercentage.Name = "chkAirbnbIsPercentage"
        Me.chkAirbnbIsPercentage.Properties.Caption = "Percentage"
        Me.chkAirbnbIsPercentage.Size = New System.Drawing.Size(225, 20)
        Me.chkAirbnbIsPercentage.TabIndex = 12
        '
        'txtAirbnbPrijsverhogenMet
        '
        Me.txtAirbnbPrijsverhogenMet.Location = New System.Drawing.Point(158, 58)
        Me.txtAirbnbPrijsverhogenMet.MenuManager = Me.BarManager1
        Me.txtAirbnbPrijsverhogenMet.Name = "txtAirbnbPrijsverhogenMet"
        Me.txtAirbnbPrijsverhogenMet.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtAirbnbPrijsverhogenMet.Properties.MaskSettings.Set("mask", "###.##")
        Me.txtAirbnbPrijsverhogenMet.Size = New System.Drawing.Size(63, 20)
        Me.txtAirbnbPrijsverhogenMet.TabIndex = 11
        '
        'LabelControl49
        '
        Me.LabelControl49.Location = New System.Drawing.Point(84, 39)
        Me.LabelControl49.Name = "LabelControl49"
        Me.LabelControl49.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl49.TabIndex = 9
        Me.LabelControl49.Text = "Room ID"
        '
        'txtAirbnbRoomid
        '
        Me.txtAirbnbRoomid.Location = New System.Drawing.Point(158, 33)
        Me.txtAirbnbRoomid.MenuManager = Me.BarManager1
        Me.txtAirbnbRoomid.Name = "txtAirbnbRoomid"
        CType(Me.txtAirbnbRoomid.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtAirbnbRoomid.Size = New System.Drawing.Size(120, 20)
        Me.txtAirbnbRoomid.TabIndex = 10
        '
        'tabBedTypes
        '
        Me.tabBedTypes.Controls.Add(Me.GridControlBedtypes)
        Me.tabBedTypes.Name = "tabBedTypes"
        Me.tabBedTypes.Size = New System.Drawing.Size(917, 148)
        Me.tabBedTypes.Text = "Bedtypes"
        '
        'GridControlBedtypes
        '
        Me.GridControlBedtypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlBedtypes.Location = New System.Drawing.Point(0, 0)
        Me.GridControlBedtypes.MainView = Me.GridViewBedtypes
        Me.GridControlBedtypes.MenuManager = Me.BarManager1
        Me.GridControlBedtypes.Name = "GridControlBedtypes"
        Me.GridControlBedtypes.Size = New System.Drawing.Size(917, 148)
        Me.GridControlBedtypes.TabIndex = 2
        Me.GridControlBedtypes.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewBedtypes})
        '
        'GridViewBedtypes
        '
        Me.GridViewBedtypes.DetailHeight = 239
        Me.GridViewBedtypes.FixedLineWidth = 1
        Me.GridViewBedtypes.GridControl = Me.GridControlBedtypes
        Me.GridViewBedtypes.Name = "GridViewBedtypes"
        Me.GridViewBedtypes.OptionsCustomization.AllowGroup = False
        Me.GridViewBedtypes.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewBedtypes.OptionsView.ColumnAutoWidth = False
        Me.GridViewBedtypes.OptionsView.ShowGroupPanel = False
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 205)
        Me.XtraTabControl1.Name = "tabCommissieafspraken"
        Me.XtraTabControl1.SelectedTabPage = Me.tabPrijzen
        Me.XtraTabControl1.Size = New System.Drawing.Size(1297, 576)
        Me.XtraTabControl1.TabIndex = 3
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabPrijzen, Me.tabKosten, Me.tabKenmerken, Me.tabAfbeeldingen, Me.tabOnline, Me.tabKamers, Me.tabOrders, Me.XtraTabPage5, Me.tabAccommodatieExtra, Me.tabcommissionagreements})
        '
        'tabPrijzen
        '
        Me.tabPrijzen.Controls.Add(Me.SplitContainerControl1)
        Me.tabPrijzen.Name = "tabPrijzen"
        Me.tabPrijzen.Size = New System.Drawing.Size(1295, 551)
        Me.tabPrijzen.Text = "Prijzen"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GridControlPrijzen)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.SchedulerControl2)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1295, 551)
        Me.SplitContainerControl1.SplitterPosition = 170
        Me.SplitContainerControl1.TabIndex = 1
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'GridControlPrijzen
        '
        Me.GridControlPrijzen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlPrijzen.Location = New System.Drawing.Point(0, 0)
        Me.GridControlPrijzen.MainView = Me.GridViewPrijzen
        Me.GridControlPrijzen.MenuManager = Me.BarManager1
        Me.GridControlPrijzen.Name = "GridControlPrijzen"
        Me.GridControlPrijzen.Size = New System.Drawing.Size(1295, 170)
        Me.GridControlPrijzen.TabIndex = 0
        Me.GridControlPrijzen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewPrijzen})
        '
        'GridViewPrijzen
        '
        Me.GridViewPrijzen.DetailHeight = 239
        Me.GridViewPrijzen.FixedLineWidth = 1
        Me.GridViewPrijzen.GridControl = Me.GridControlPrijzen
        Me.GridViewPrijzen.Name = "GridViewPrijzen"
        Me.GridViewPrijzen.OptionsCustomization.AllowGroup = False
        Me.GridViewPrijzen.OptionsView.ColumnAutoWidth = False
        Me.GridViewPrijzen.OptionsView.ShowGroupPanel = False
        '
        'SchedulerControl2
        '
        Me.SchedulerControl2.ActiveViewType = DevExpress.XtraScheduler.SchedulerViewType.Timeline
        Me.SchedulerControl2.DataStorage = Me.SchedulerStorage1
        Me.SchedulerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SchedulerControl2.Location = New System.Drawing.Point(0, 0)
        Me.SchedulerControl2.MenuManager = Me.BarManager1
        Me.SchedulerControl2.Name = "SchedulerControl2"
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentCopy = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentCreate = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentDelete = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentDrag = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentDragBetweenResources = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentMultiSelect = False
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentResize = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowDisplayAppointmentDependencyForm = DevExpress.XtraScheduler.AllowDisplayAppointmentDependencyForm.Always
        Me.SchedulerControl2.OptionsCustomization.AllowInplaceEditor = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsView.ResourceHeaders.RotateCaption = False
        Me.SchedulerControl2.Size = New System.Drawing.Size(1295, 371)
        Me.SchedulerControl2.Start = New Date(2016, 5, 13, 0, 0, 0, 0)
        Me.SchedulerControl2.TabIndex = 0
        Me.SchedulerControl2.Text = "SchedulerControl2"
        Me.SchedulerControl2.Views.DayView.Enabled = False
        Me.SchedulerControl2.Views.DayView.TimeRulers.Add(TimeRuler1)
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.AppointmentAutoHeight = True
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.ContinueArrowDisplayType = DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType.Auto
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.EndTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.PercentCompleteDisplayType = DevExpress.XtraScheduler.PercentCompleteDisplayType.BarAndNumber
    End Sub
End Class
