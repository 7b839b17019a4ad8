Partial Class usrActieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrActieEditor))
        Me.gpActie = New DevExpress.XtraEditors.GroupControl()
        Me.lblSoort = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.OmschrijvingPanel = New DevExpress.XtraEditors.PanelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.txtCouponcode = New DevExpress.XtraEditors.TextEdit()
        Me.chkCouponcode = New DevExpress.XtraEditors.CheckEdit()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.btnUitvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAanvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.lblGeselecteerdeRijen = New DevExpress.XtraEditors.LabelControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControl3 = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtActieEinde = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtActieStart = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAankomstTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAankomstVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.chkMeenemenInberekening = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinDagenVoorAankomst = New DevExpress.XtraEditors.SpinEdit()
        Me.chkMagCombineren = New DevExpress.XtraEditors.CheckEdit()
        Me.grpActief = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.chkAankomstdagen = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.chkStaffel = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMaxDagenVoorAankomst = New DevExpress.XtraEditors.LabelControl()
        Me.txtDagenVoorAankomst = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMaxAantalNachten = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxAantalNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinAantalNachten = New DevExpress.XtraEditors.LabelControl()
        Me.chkLeeftijd = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAltijd = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOptioneel = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbBijLeeftijd = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtMinAantalNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.chkAlleenBinnenVerblijfsperiode = New DevExpress.XtraEditors.CheckEdit()
        Me.txtLangeMidweek = New DevExpress.XtraEditors.CalcEdit()
        Me.lblPerLangMidweek = New DevExpress.XtraEditors.LabelControl()
        Me.txtKortweekendZa = New DevExpress.XtraEditors.CalcEdit()
        Me.lblkortza = New DevExpress.XtraEditors.LabelControl()
        Me.txtPerPeriode = New DevExpress.XtraEditors.CalcEdit()
        Me.lblPerPeriode = New DevExpress.XtraEditors.LabelControl()
        Me.txtWeekend = New DevExpress.XtraEditors.CalcEdit()
        Me.lblPerWeekend = New DevExpress.XtraEditors.LabelControl()
        Me.chkVastePrijs = New DevExpress.XtraEditors.CheckEdit()
        Me.txtPercentage = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDagPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKortWeekendPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.lblkortvr = New DevExpress.XtraEditors.LabelControl()
        Me.txtMidWeekPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.lblPerMidweek = New DevExpress.XtraEditors.LabelControl()
        Me.txtWeekPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.lblPerWeek = New DevExpress.XtraEditors.LabelControl()
        Me.tabStaffel = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlStaffel = New DevExpress.XtraGrid.GridControl()
        Me.GridViewStaffel = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.chkKortingCumulatief = New DevExpress.XtraEditors.CheckEdit()
        Me.btnToevoegen = New DevExpress.XtraEditors.SimpleButton()
        Me.lblKorting = New DevExpress.XtraEditors.LabelControl()
        Me.cmbStaffelKortingSoort = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbStaffelSoort = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtStaffelAantal = New DevExpress.XtraEditors.SpinEdit()
        Me.lblNa = New DevExpress.XtraEditors.LabelControl()
        Me.txtStaffelKortingAantal = New DevExpress.XtraEditors.CalcEdit()
        Me.tabChannels = New DevExpress.XtraTab.XtraTabPage()
        Me.txtBookingPromotionId = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.chkSendToBooking = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSendToAirbnb = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.gpActie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpActie.SuspendLayout()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingPanel.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCouponcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCouponcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieEinde.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieEinde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.chkMeenemenInberekening.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinDagenVoorAankomst.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMagCombineren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpActief, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpActief.SuspendLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStaffel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDagenVoorAankomst.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLeeftijd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAltijd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOptioneel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBijLeeftijd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage4.SuspendLayout()
        CType(Me.chkAlleenBinnenVerblijfsperiode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLangeMidweek.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKortweekendZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerPeriode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeekend.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVastePrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDagPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKortWeekendPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMidWeekPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeekPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabStaffel.SuspendLayout()
        CType(Me.GridControlStaffel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewStaffel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKortingCumulatief.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStaffelKortingSoort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStaffelSoort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStaffelAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStaffelKortingAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabChannels.SuspendLayout()
        CType(Me.txtBookingPromotionId.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSendToBooking.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSendToAirbnb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpActie
        '
        Me.gpActie.Controls.Add(Me.lblSoort)
        Me.gpActie.Controls.Add(Me.ComboBoxEdit1)
        Me.gpActie.Controls.Add(Me.OmschrijvingPanel)
        Me.gpActie.Controls.Add(Me.tabOmschrijvingen)
        Me.gpActie.Controls.Add(Me.txtNaam)
        Me.gpActie.Controls.Add(Me.LabelNaam)
        Me.gpActie.Location = New System.Drawing.Point(3, 3)
        Me.gpActie.Name = "gpActie"
        Me.gpActie.Size = New System.Drawing.Size(341, 245)
        Me.gpActie.TabIndex = 0
        Me.gpActie.Text = "Actie"
        '
        'lblSoort
        '
        Me.lblSoort.Location = New System.Drawing.Point(15, 176)
        Me.lblSoort.Name = "lblSoort"
        Me.lblSoort.Size = New System.Drawing.Size(30, 13)
        Me.lblSoort.TabIndex = 8
        Me.lblSoort.Text = "Soort:"
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(126, 173)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(194, 20)
        Me.ComboBoxEdit1.TabIndex = 7
        '
        'OmschrijvingPanel
        '
        Me.OmschrijvingPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingPanel.Controls.Add(Me.txtOmschrijving)
        Me.OmschrijvingPanel.Controls.Add(Me.LabelControl13)
        Me.OmschrijvingPanel.Location = New System.Drawing.Point(23, 87)
        Me.OmschrijvingPanel.Name = "OmschrijvingPanel"
        Me.OmschrijvingPanel.Size = New System.Drawing.Size(300, 32)
        Me.OmschrijvingPanel.TabIndex = 6
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Location = New System.Drawing.Point(105, 5)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Properties.MaxLength = 255
        Me.txtOmschrijving.Size = New System.Drawing.Size(192, 20)
        Me.txtOmschrijving.TabIndex = 7
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(3, 5)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl13.TabIndex = 6
        Me.LabelControl13.Text = "Omschrijving:"
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(15, 68)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage5
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(315, 99)
        Me.tabOmschrijvingen.TabIndex = 5
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage5})
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(313, 74)
        Me.XtraTabPage5.Text = "Nederland"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(126, 36)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Properties.MaxLength = 50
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
        'txtCouponcode
        '
        Me.txtCouponcode.Location = New System.Drawing.Point(449, 138)
        Me.txtCouponcode.Name = "txtCouponcode"
        Me.txtCouponcode.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtCouponcode.Properties.NullValuePrompt = "Couponcode"
        Me.txtCouponcode.Size = New System.Drawing.Size(204, 20)
        Me.txtCouponcode.TabIndex = 6
        '
        'chkCouponcode
        '
        Me.chkCouponcode.Location = New System.Drawing.Point(435, 116)
        Me.chkCouponcode.Name = "chkCouponcode"
        Me.chkCouponcode.Properties.Caption = "Activeren door middel van couponcode"
        Me.chkCouponcode.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.chkCouponcode.Properties.RadioGroupIndex = 1
        Me.chkCouponcode.Size = New System.Drawing.Size(225, 20)
        Me.chkCouponcode.TabIndex = 4
        Me.chkCouponcode.TabStop = False
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 254)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1235, 341)
        Me.XtraTabControl1.TabIndex = 1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage3})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.btnUitvinken)
        Me.XtraTabPage1.Controls.Add(Me.btnAanvinken)
        Me.XtraTabPage1.Controls.Add(Me.lblGeselecteerdeRijen)
        Me.XtraTabPage1.Controls.Add(Me.GridControl1)
        Me.XtraTabPage1.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1233, 316)
        Me.XtraTabPage1.Text = "Accommodaties"
        '
        'btnUitvinken
        '
        Me.btnUitvinken.Location = New System.Drawing.Point(197, 5)
        Me.btnUitvinken.Name = "btnUitvinken"
        Me.btnUitvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnUitvinken.TabIndex = 13
        Me.btnUitvinken.Text = "Uitvinken"
        '
        'btnAanvinken
        '
        Me.btnAanvinken.Location = New System.Drawing.Point(116, 5)
        Me.btnAanvinken.Name = "btnAanvinken"
        Me.btnAanvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnAanvinken.TabIndex = 12
        Me.btnAanvinken.Text = "Aanvinken"
        '
        'lblGeselecteerdeRijen
        '
        Me.lblGeselecteerdeRijen.Location = New System.Drawing.Point(13, 10)
        Me.lblGeselecteerdeRijen.Name = "lblGeselecteerdeRijen"
        Me.lblGeselecteerdeRijen.Size = New System.Drawing.Size(97, 13)
        Me.lblGeselecteerdeRijen.TabIndex = 11
        Me.lblGeselecteerdeRijen.Text = "Geselecteerde rijen:"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(0, 36)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ShowOnlyPredefinedDetails = True
        Me.GridControl1.Size = New System.Drawing.Size(1228, 276)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 239
        Me.GridView1.FixedLineWidth = 1
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowIncrementalSearch = True
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsFind.AlwaysVisible = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.GridControl3)
        Me.XtraTabPage3.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.PageVisible = False
        Me.XtraTabPage3.Size = New System.Drawing.Size(1233, 316)
        Me.XtraTabPage3.Text = "Prijzen"
        '
        'GridControl3
        '
        Me.GridControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl3.Location = New System.Drawing.Point(0, 0)
        Me.GridControl3.MainView = Me.GridView3
        Me.GridControl3.Name = "GridControl3"
        Me.GridControl3.Size = New System.Drawing.Size(1233, 316)
        Me.GridControl3.TabIndex = 1
        Me.GridControl3.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.DetailHeight = 239
        Me.GridView3.FixedLineWidth = 1
        Me.GridView3.GridControl = Me.GridControl3
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsCustomization.AllowGroup = False
        Me.GridView3.OptionsView.ColumnAutoWidth = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(18, 44)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl4.TabIndex = 6
        Me.LabelControl4.Text = "Actie eindigt op:"
        '
        'txtActieEinde
        '
        Me.txtActieEinde.EditValue = Nothing
        Me.txtActieEinde.Location = New System.Drawing.Point(163, 41)
        Me.txtActieEinde.Name = "txtActieEinde"
        Me.txtActieEinde.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtActieEinde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtActieEinde.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtActieEinde.Size = New System.Drawing.Size(99, 20)
        Me.txtActieEinde.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(18, 18)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl5.TabIndex = 4
        Me.LabelControl5.Text = "Actie start op:"
        '
        'txtActieStart
        '
        Me.txtActieStart.EditValue = Nothing
        Me.txtActieStart.Location = New System.Drawing.Point(163, 14)
        Me.txtActieStart.Name = "txtActieStart"
        Me.txtActieStart.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtActieStart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtActieStart.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtActieStart.Size = New System.Drawing.Size(99, 20)
        Me.txtActieStart.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(18, 96)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(104, 13)
        Me.LabelControl1.TabIndex = 10
        Me.LabelControl1.Text = "Aankomst tot en met:"
        '
        'txtAankomstTotEnMet
        '
        Me.txtAankomstTotEnMet.EditValue = Nothing
        Me.txtAankomstTotEnMet.Location = New System.Drawing.Point(163, 93)
        Me.txtAankomstTotEnMet.Name = "txtAankomstTotEnMet"
        Me.txtAankomstTotEnMet.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAankomstTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAankomstTotEnMet.Size = New System.Drawing.Size(99, 20)
        Me.txtAankomstTotEnMet.TabIndex = 11
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(18, 70)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(82, 13)
        Me.LabelControl2.TabIndex = 8
        Me.LabelControl2.Text = "Aankomst vanaf:"
        '
        'txtAankomstVanaf
        '
        Me.txtAankomstVanaf.EditValue = Nothing
        Me.txtAankomstVanaf.Location = New System.Drawing.Point(163, 67)
        Me.txtAankomstVanaf.Name = "txtAankomstVanaf"
        Me.txtAankomstVanaf.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAankomstVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAankomstVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAankomstVanaf.Size = New System.Drawing.Size(99, 20)
        Me.txtAankomstVanaf.TabIndex = 9
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(350, 3)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl2.Size = New System.Drawing.Size(883, 253)
        Me.XtraTabControl2.TabIndex = 3
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2, Me.XtraTabPage4, Me.tabStaffel, Me.tabChannels})
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.chkMeenemenInberekening)
        Me.XtraTabPage2.Controls.Add(Me.LabelControl3)
        Me.XtraTabPage2.Controls.Add(Me.txtMinDagenVoorAankomst)
        Me.XtraTabPage2.Controls.Add(Me.chkMagCombineren)
        Me.XtraTabPage2.Controls.Add(Me.grpActief)
        Me.XtraTabPage2.Controls.Add(Me.chkStaffel)
        Me.XtraTabPage2.Controls.Add(Me.lblMaxDagenVoorAankomst)
        Me.XtraTabPage2.Controls.Add(Me.txtDagenVoorAankomst)
        Me.XtraTabPage2.Controls.Add(Me.lblMaxAantalNachten)
        Me.XtraTabPage2.Controls.Add(Me.txtMaxAantalNachten)
        Me.XtraTabPage2.Controls.Add(Me.lblMinAantalNachten)
        Me.XtraTabPage2.Controls.Add(Me.chkLeeftijd)
        Me.XtraTabPage2.Controls.Add(Me.chkAltijd)
        Me.XtraTabPage2.Controls.Add(Me.chkOptioneel)
        Me.XtraTabPage2.Controls.Add(Me.txtCouponcode)
        Me.XtraTabPage2.Controls.Add(Me.LabelControl1)
        Me.XtraTabPage2.Controls.Add(Me.txtActieStart)
        Me.XtraTabPage2.Controls.Add(Me.chkCouponcode)
        Me.XtraTabPage2.Controls.Add(Me.txtAankomstTotEnMet)
        Me.XtraTabPage2.Controls.Add(Me.LabelControl5)
        Me.XtraTabPage2.Controls.Add(Me.LabelControl2)
        Me.XtraTabPage2.Controls.Add(Me.txtActieEinde)
        Me.XtraTabPage2.Controls.Add(Me.txtAankomstVanaf)
        Me.XtraTabPage2.Controls.Add(Me.LabelControl4)
        Me.XtraTabPage2.Controls.Add(Me.cmbBijLeeftijd)
        Me.XtraTabPage2.Controls.Add(Me.txtMinAantalNachten)
        Me.XtraTabPage2.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(881, 225)
        Me.XtraTabPage2.Text = "Activering"
        '
        'chkMeenemenInberekening
        '
        Me.chkMeenemenInberekening.Location = New System.Drawing.Point(435, 195)
        Me.chkMeenemenInberekening.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMeenemenInberekening.Name = "chkMeenemenInberekening"
        Me.chkMeenemenInberekening.Properties.Caption = "Actie meenemen in berekening Travelbase/Belvilla/Airbnb/Booking.com"
        Me.chkMeenemenInberekening.Size = New System.Drawing.Size(309, 20)
        Me.chkMeenemenInberekening.TabIndex = 26
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(18, 203)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(131, 13)
        Me.LabelControl3.TabIndex = 24
        Me.LabelControl3.Text = "Min. dagen voor aankomst:"
        '
        'txtMinDagenVoorAankomst
        '
        Me.txtMinDagenVoorAankomst.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinDagenVoorAankomst.Location = New System.Drawing.Point(163, 200)
        Me.txtMinDagenVoorAankomst.Name = "txtMinDagenVoorAankomst"
        Me.txtMinDagenVoorAankomst.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinDagenVoorAankomst.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMinDagenVoorAankomst.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMinDagenVoorAankomst.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtMinDagenVoorAankomst.Properties.IsFloatValue = False
        Me.txtMinDagenVoorAankomst.Properties.Mask.EditMask = "N00"
        Me.txtMinDagenVoorAankomst.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtMinDagenVoorAankomst.Size = New System.Drawing.Size(99, 20)
        Me.txtMinDagenVoorAankomst.TabIndex = 25
        '
        'chkMagCombineren
        '
        Me.chkMagCombineren.Location = New System.Drawing.Point(435, 171)
        Me.chkMagCombineren.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMagCombineren.Name = "chkMagCombineren"
        Me.chkMagCombineren.Properties.Caption = "Kan combineren met andere acties"
        Me.chkMagCombineren.Size = New System.Drawing.Size(309, 20)
        Me.chkMagCombineren.TabIndex = 23
        '
        'grpActief
        '
        Me.grpActief.Controls.Add(Me.LabelControl8)
        Me.grpActief.Controls.Add(Me.chkAankomstdagen)
        Me.grpActief.Location = New System.Drawing.Point(282, 15)
        Me.grpActief.Name = "grpActief"
        Me.grpActief.Size = New System.Drawing.Size(125, 183)
        Me.grpActief.TabIndex = 14
        Me.grpActief.Text = "Aankomst op"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(10, 254)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl8.TabIndex = 5
        '
        'chkAankomstdagen
        '
        Me.chkAankomstdagen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.chkAankomstdagen.CheckOnClick = True
        Me.chkAankomstdagen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAankomstdagen.Location = New System.Drawing.Point(9, 33)
        Me.chkAankomstdagen.Name = "chkAankomstdagen"
        Me.chkAankomstdagen.Size = New System.Drawing.Size(111, 146)
        Me.chkAankomstdagen.TabIndex = 0
        '
        'chkStaffel
        '
        Me.chkStaffel.Location = New System.Drawing.Point(435, 89)
        Me.chkStaffel.Name = "chkStaffel"
        Me.chkStaffel.Properties.Caption = "Staffel"
        Me.chkStaffel.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.chkStaffel.Properties.RadioGroupIndex = 1
        Me.chkStaffel.Size = New System.Drawing.Size(225, 20)
        Me.chkStaffel.TabIndex = 22
        Me.chkStaffel.TabStop = False
        '
        'lblMaxDagenVoorAankomst
        '
        Me.lblMaxDagenVoorAankomst.Location = New System.Drawing.Point(18, 177)
        Me.lblMaxDagenVoorAankomst.Name = "lblMaxDagenVoorAankomst"
        Me.lblMaxDagenVoorAankomst.Size = New System.Drawing.Size(135, 13)
        Me.lblMaxDagenVoorAankomst.TabIndex = 20
        Me.lblMaxDagenVoorAankomst.Text = "Max. dagen voor aankomst:"
        '
        'txtDagenVoorAankomst
        '
        Me.txtDagenVoorAankomst.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDagenVoorAankomst.Location = New System.Drawing.Point(163, 174)
        Me.txtDagenVoorAankomst.Name = "txtDagenVoorAankomst"
        Me.txtDagenVoorAankomst.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtDagenVoorAankomst.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDagenVoorAankomst.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDagenVoorAankomst.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDagenVoorAankomst.Properties.IsFloatValue = False
        Me.txtDagenVoorAankomst.Properties.Mask.EditMask = "N00"
        Me.txtDagenVoorAankomst.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtDagenVoorAankomst.Size = New System.Drawing.Size(99, 20)
        Me.txtDagenVoorAankomst.TabIndex = 21
        '
        'lblMaxAantalNachten
        '
        Me.lblMaxAantalNachten.Location = New System.Drawing.Point(18, 150)
        Me.lblMaxAantalNachten.Name = "lblMaxAantalNachten"
        Me.lblMaxAantalNachten.Size = New System.Drawing.Size(103, 13)
        Me.lblMaxAantalNachten.TabIndex = 18
        Me.lblMaxAantalNachten.Text = "Max. aantal nachten:"
        '
        'txtMaxAantalNachten
        '
        Me.txtMaxAantalNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxAantalNachten.Location = New System.Drawing.Point(163, 147)
        Me.txtMaxAantalNachten.Name = "txtMaxAantalNachten"
        Me.txtMaxAantalNachten.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxAantalNachten.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMaxAantalNachten.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMaxAantalNachten.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtMaxAantalNachten.Properties.IsFloatValue = False
        Me.txtMaxAantalNachten.Properties.Mask.EditMask = "N00"
        Me.txtMaxAantalNachten.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtMaxAantalNachten.Size = New System.Drawing.Size(99, 20)
        Me.txtMaxAantalNachten.TabIndex = 19
        '
        'lblMinAantalNachten
        '
        Me.lblMinAantalNachten.Location = New System.Drawing.Point(18, 124)
        Me.lblMinAantalNachten.Name = "lblMinAantalNachten"
        Me.lblMinAantalNachten.Size = New System.Drawing.Size(99, 13)
        Me.lblMinAantalNachten.TabIndex = 16
        Me.lblMinAantalNachten.Text = "Min. aantal nachten:"
        '
        'chkLeeftijd
        '
        Me.chkLeeftijd.Location = New System.Drawing.Point(435, 37)
        Me.chkLeeftijd.Name = "chkLeeftijd"
        Me.chkLeeftijd.Properties.Caption = "Bij leeftijd:"
        Me.chkLeeftijd.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.chkLeeftijd.Properties.RadioGroupIndex = 1
        Me.chkLeeftijd.Size = New System.Drawing.Size(71, 20)
        Me.chkLeeftijd.TabIndex = 14
        Me.chkLeeftijd.TabStop = False
        '
        'chkAltijd
        '
        Me.chkAltijd.EditValue = True
        Me.chkAltijd.Location = New System.Drawing.Point(435, 14)
        Me.chkAltijd.Name = "chkAltijd"
        Me.chkAltijd.Properties.Caption = "Altijd"
        Me.chkAltijd.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.chkAltijd.Properties.RadioGroupIndex = 1
        Me.chkAltijd.Size = New System.Drawing.Size(225, 20)
        Me.chkAltijd.TabIndex = 13
        '
        'chkOptioneel
        '
        Me.chkOptioneel.Location = New System.Drawing.Point(435, 63)
        Me.chkOptioneel.Name = "chkOptioneel"
        Me.chkOptioneel.Properties.Caption = "Optioneel te kiezen (handmatig controleren)"
        Me.chkOptioneel.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.chkOptioneel.Properties.RadioGroupIndex = 1
        Me.chkOptioneel.Size = New System.Drawing.Size(295, 20)
        Me.chkOptioneel.TabIndex = 12
        Me.chkOptioneel.TabStop = False
        '
        'cmbBijLeeftijd
        '
        Me.cmbBijLeeftijd.Location = New System.Drawing.Point(511, 36)
        Me.cmbBijLeeftijd.Name = "cmbBijLeeftijd"
        Me.cmbBijLeeftijd.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBijLeeftijd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBijLeeftijd.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbBijLeeftijd.Size = New System.Drawing.Size(129, 20)
        Me.cmbBijLeeftijd.TabIndex = 15
        '
        'txtMinAantalNachten
        '
        Me.txtMinAantalNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinAantalNachten.Location = New System.Drawing.Point(163, 121)
        Me.txtMinAantalNachten.Name = "txtMinAantalNachten"
        Me.txtMinAantalNachten.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinAantalNachten.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMinAantalNachten.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMinAantalNachten.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtMinAantalNachten.Properties.IsFloatValue = False
        Me.txtMinAantalNachten.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtMinAantalNachten.Size = New System.Drawing.Size(99, 20)
        Me.txtMinAantalNachten.TabIndex = 17
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.chkAlleenBinnenVerblijfsperiode)
        Me.XtraTabPage4.Controls.Add(Me.txtLangeMidweek)
        Me.XtraTabPage4.Controls.Add(Me.lblPerLangMidweek)
        Me.XtraTabPage4.Controls.Add(Me.txtKortweekendZa)
        Me.XtraTabPage4.Controls.Add(Me.lblkortza)
        Me.XtraTabPage4.Controls.Add(Me.txtPerPeriode)
        Me.XtraTabPage4.Controls.Add(Me.lblPerPeriode)
        Me.XtraTabPage4.Controls.Add(Me.txtWeekend)
        Me.XtraTabPage4.Controls.Add(Me.lblPerWeekend)
        Me.XtraTabPage4.Controls.Add(Me.chkVastePrijs)
        Me.XtraTabPage4.Controls.Add(Me.txtPercentage)
        Me.XtraTabPage4.Controls.Add(Me.LabelControl11)
        Me.XtraTabPage4.Controls.Add(Me.txtDagPrijs)
        Me.XtraTabPage4.Controls.Add(Me.LabelControl7)
        Me.XtraTabPage4.Controls.Add(Me.txtKortWeekendPrijs)
        Me.XtraTabPage4.Controls.Add(Me.lblkortvr)
        Me.XtraTabPage4.Controls.Add(Me.txtMidWeekPrijs)
        Me.XtraTabPage4.Controls.Add(Me.lblPerMidweek)
        Me.XtraTabPage4.Controls.Add(Me.txtWeekPrijs)
        Me.XtraTabPage4.Controls.Add(Me.lblPerWeek)
        Me.XtraTabPage4.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(881, 225)
        Me.XtraTabPage4.Text = "Korting"
        '
        'chkAlleenBinnenVerblijfsperiode
        '
        Me.chkAlleenBinnenVerblijfsperiode.Location = New System.Drawing.Point(163, 41)
        Me.chkAlleenBinnenVerblijfsperiode.Name = "chkAlleenBinnenVerblijfsperiode"
        Me.chkAlleenBinnenVerblijfsperiode.Properties.Caption = "Geen korting berekenen over prijsblokken buiten de aankomst selectie."
        Me.chkAlleenBinnenVerblijfsperiode.Size = New System.Drawing.Size(483, 20)
        Me.chkAlleenBinnenVerblijfsperiode.TabIndex = 34
        '
        'txtLangeMidweek
        '
        Me.txtLangeMidweek.Location = New System.Drawing.Point(373, 116)
        Me.txtLangeMidweek.Name = "txtLangeMidweek"
        Me.txtLangeMidweek.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtLangeMidweek.Properties.Mask.EditMask = "c"
        Me.txtLangeMidweek.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtLangeMidweek.Size = New System.Drawing.Size(89, 20)
        Me.txtLangeMidweek.TabIndex = 33
        '
        'lblPerLangMidweek
        '
        Me.lblPerLangMidweek.Location = New System.Drawing.Point(255, 119)
        Me.lblPerLangMidweek.Name = "lblPerLangMidweek"
        Me.lblPerLangMidweek.Size = New System.Drawing.Size(93, 13)
        Me.lblPerLangMidweek.TabIndex = 32
        Me.lblPerLangMidweek.Text = "Per lange midweek:"
        '
        'txtKortweekendZa
        '
        Me.txtKortweekendZa.Location = New System.Drawing.Point(163, 119)
        Me.txtKortweekendZa.Name = "txtKortweekendZa"
        Me.txtKortweekendZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtKortweekendZa.Properties.Mask.EditMask = "c"
        Me.txtKortweekendZa.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtKortweekendZa.Size = New System.Drawing.Size(84, 20)
        Me.txtKortweekendZa.TabIndex = 31
        '
        'lblkortza
        '
        Me.lblkortza.Location = New System.Drawing.Point(24, 122)
        Me.lblkortza.Name = "lblkortza"
        Me.lblkortza.Size = New System.Drawing.Size(110, 13)
        Me.lblkortza.TabIndex = 30
        Me.lblkortza.Text = "Per kort weekend (za):"
        '
        'txtPerPeriode
        '
        Me.txtPerPeriode.Location = New System.Drawing.Point(557, 89)
        Me.txtPerPeriode.Name = "txtPerPeriode"
        Me.txtPerPeriode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPerPeriode.Properties.Mask.EditMask = "c"
        Me.txtPerPeriode.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPerPeriode.Size = New System.Drawing.Size(89, 20)
        Me.txtPerPeriode.TabIndex = 29
        '
        'lblPerPeriode
        '
        Me.lblPerPeriode.Location = New System.Drawing.Point(474, 92)
        Me.lblPerPeriode.Name = "lblPerPeriode"
        Me.lblPerPeriode.Size = New System.Drawing.Size(59, 13)
        Me.lblPerPeriode.TabIndex = 28
        Me.lblPerPeriode.Text = "Per periode:"
        '
        'txtWeekend
        '
        Me.txtWeekend.Location = New System.Drawing.Point(373, 63)
        Me.txtWeekend.Name = "txtWeekend"
        Me.txtWeekend.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtWeekend.Properties.Mask.EditMask = "c"
        Me.txtWeekend.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtWeekend.Size = New System.Drawing.Size(89, 20)
        Me.txtWeekend.TabIndex = 27
        '
        'lblPerWeekend
        '
        Me.lblPerWeekend.Location = New System.Drawing.Point(255, 66)
        Me.lblPerWeekend.Name = "lblPerWeekend"
        Me.lblPerWeekend.Size = New System.Drawing.Size(66, 13)
        Me.lblPerWeekend.TabIndex = 26
        Me.lblPerWeekend.Text = "Per weekend:"
        '
        'chkVastePrijs
        '
        Me.chkVastePrijs.Location = New System.Drawing.Point(253, 15)
        Me.chkVastePrijs.Name = "chkVastePrijs"
        Me.chkVastePrijs.Properties.Caption = "Vaste prijs instellen"
        Me.chkVastePrijs.Size = New System.Drawing.Size(206, 20)
        Me.chkVastePrijs.TabIndex = 17
        '
        'txtPercentage
        '
        Me.txtPercentage.Location = New System.Drawing.Point(163, 15)
        Me.txtPercentage.Name = "txtPercentage"
        Me.txtPercentage.Properties.Mask.EditMask = "P"
        Me.txtPercentage.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtPercentage.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPercentage.Size = New System.Drawing.Size(84, 20)
        Me.txtPercentage.TabIndex = 16
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(24, 18)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(98, 13)
        Me.LabelControl11.TabIndex = 15
        Me.LabelControl11.Text = "Kortingspercentage:"
        '
        'txtDagPrijs
        '
        Me.txtDagPrijs.Location = New System.Drawing.Point(163, 67)
        Me.txtDagPrijs.Name = "txtDagPrijs"
        Me.txtDagPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDagPrijs.Properties.Mask.EditMask = "c"
        Me.txtDagPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtDagPrijs.Size = New System.Drawing.Size(84, 20)
        Me.txtDagPrijs.TabIndex = 19
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(24, 70)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl7.TabIndex = 18
        Me.LabelControl7.Text = "Per dag:"
        '
        'txtKortWeekendPrijs
        '
        Me.txtKortWeekendPrijs.Location = New System.Drawing.Point(163, 93)
        Me.txtKortWeekendPrijs.Name = "txtKortWeekendPrijs"
        Me.txtKortWeekendPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtKortWeekendPrijs.Properties.Mask.EditMask = "c"
        Me.txtKortWeekendPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtKortWeekendPrijs.Size = New System.Drawing.Size(84, 20)
        Me.txtKortWeekendPrijs.TabIndex = 23
        '
        'lblkortvr
        '
        Me.lblkortvr.Location = New System.Drawing.Point(24, 96)
        Me.lblkortvr.Name = "lblkortvr"
        Me.lblkortvr.Size = New System.Drawing.Size(109, 13)
        Me.lblkortvr.TabIndex = 22
        Me.lblkortvr.Text = "Per kort weekend (vr):"
        '
        'txtMidWeekPrijs
        '
        Me.txtMidWeekPrijs.Location = New System.Drawing.Point(373, 90)
        Me.txtMidWeekPrijs.Name = "txtMidWeekPrijs"
        Me.txtMidWeekPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMidWeekPrijs.Properties.Mask.EditMask = "c"
        Me.txtMidWeekPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtMidWeekPrijs.Size = New System.Drawing.Size(89, 20)
        Me.txtMidWeekPrijs.TabIndex = 21
        '
        'lblPerMidweek
        '
        Me.lblPerMidweek.Location = New System.Drawing.Point(255, 92)
        Me.lblPerMidweek.Name = "lblPerMidweek"
        Me.lblPerMidweek.Size = New System.Drawing.Size(64, 13)
        Me.lblPerMidweek.TabIndex = 20
        Me.lblPerMidweek.Text = "Per midweek:"
        '
        'txtWeekPrijs
        '
        Me.txtWeekPrijs.Location = New System.Drawing.Point(557, 63)
        Me.txtWeekPrijs.Name = "txtWeekPrijs"
        Me.txtWeekPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtWeekPrijs.Properties.Mask.EditMask = "c"
        Me.txtWeekPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtWeekPrijs.Size = New System.Drawing.Size(89, 20)
        Me.txtWeekPrijs.TabIndex = 25
        '
        'lblPerWeek
        '
        Me.lblPerWeek.Location = New System.Drawing.Point(474, 66)
        Me.lblPerWeek.Name = "lblPerWeek"
        Me.lblPerWeek.Size = New System.Drawing.Size(48, 13)
        Me.lblPerWeek.TabIndex = 24
        Me.lblPerWeek.Text = "Per week:"
        '
        'tabStaffel
        '
        Me.tabStaffel.Controls.Add(Me.GridControlStaffel)
        Me.tabStaffel.Controls.Add(Me.chkKortingCumulatief)
        Me.tabStaffel.Controls.Add(Me.btnToevoegen)
        Me.tabStaffel.Controls.Add(Me.lblKorting)
        Me.tabStaffel.Controls.Add(Me.cmbStaffelKortingSoort)
        Me.tabStaffel.Controls.Add(Me.cmbStaffelSoort)
        Me.tabStaffel.Controls.Add(Me.txtStaffelAantal)
        Me.tabStaffel.Controls.Add(Me.lblNa)
        Me.tabStaffel.Controls.Add(Me.txtStaffelKortingAantal)
        Me.tabStaffel.ImageOptions.Image = CType(resources.GetObject("tabStaffel.ImageOptions.Image"), System.Drawing.Image)
        Me.tabStaffel.ImageOptions.SvgImage = CType(resources.GetObject("tabStaffel.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.tabStaffel.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.tabStaffel.Name = "tabStaffel"
        Me.tabStaffel.Size = New System.Drawing.Size(881, 225)
        Me.tabStaffel.Text = "Staffel"
        '
        'GridControlStaffel
        '
        Me.GridControlStaffel.Location = New System.Drawing.Point(38, 69)
        Me.GridControlStaffel.MainView = Me.GridViewStaffel
        Me.GridControlStaffel.Name = "GridControlStaffel"
        Me.GridControlStaffel.Size = New System.Drawing.Size(610, 123)
        Me.GridControlStaffel.TabIndex = 11
        Me.GridControlStaffel.UseEmbeddedNavigator = True
        Me.GridControlStaffel.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewStaffel})
        '
        'GridViewStaffel
        '
        Me.GridViewStaffel.DetailHeight = 239
        Me.GridViewStaffel.FixedLineWidth = 1
        Me.GridViewStaffel.GridControl = Me.GridControlStaffel
        Me.GridViewStaffel.Name = "GridViewStaffel"
        Me.GridViewStaffel.OptionsCustomization.AllowGroup = False
        Me.GridViewStaffel.OptionsCustomization.AllowSort = False
        Me.GridViewStaffel.OptionsMenu.EnableColumnMenu = False
        Me.GridViewStaffel.OptionsView.ShowGroupPanel = False
        '
        'chkKortingCumulatief
        '
        Me.chkKortingCumulatief.Location = New System.Drawing.Point(38, 41)
        Me.chkKortingCumulatief.Name = "chkKortingCumulatief"
        Me.chkKortingCumulatief.Properties.Caption = "Kortingen cumulatief"
        Me.chkKortingCumulatief.Size = New System.Drawing.Size(152, 20)
        Me.chkKortingCumulatief.TabIndex = 10
        '
        'btnToevoegen
        '
        Me.btnToevoegen.Location = New System.Drawing.Point(421, 13)
        Me.btnToevoegen.Name = "btnToevoegen"
        Me.btnToevoegen.Size = New System.Drawing.Size(75, 23)
        Me.btnToevoegen.TabIndex = 9
        Me.btnToevoegen.Text = "Toevoegen"
        '
        'lblKorting
        '
        Me.lblKorting.Location = New System.Drawing.Point(379, 18)
        Me.lblKorting.Name = "lblKorting"
        Me.lblKorting.Size = New System.Drawing.Size(33, 13)
        Me.lblKorting.TabIndex = 8
        Me.lblKorting.Text = "korting"
        '
        'cmbStaffelKortingSoort
        '
        Me.cmbStaffelKortingSoort.Location = New System.Drawing.Point(273, 15)
        Me.cmbStaffelKortingSoort.Name = "cmbStaffelKortingSoort"
        Me.cmbStaffelKortingSoort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbStaffelKortingSoort.Properties.Items.AddRange(New Object() {"Dag", "Persoon", "Percentage", "Bedrag", "Bedrag per persoon", "Bedrag per dag", "Bedrag per persoon per dag", "Percentage per dag"})
        Me.cmbStaffelKortingSoort.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbStaffelKortingSoort.Size = New System.Drawing.Size(100, 20)
        Me.cmbStaffelKortingSoort.TabIndex = 7
        '
        'cmbStaffelSoort
        '
        Me.cmbStaffelSoort.Location = New System.Drawing.Point(90, 15)
        Me.cmbStaffelSoort.Name = "cmbStaffelSoort"
        Me.cmbStaffelSoort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbStaffelSoort.Properties.Items.AddRange(New Object() {"Dag", "Persoon"})
        Me.cmbStaffelSoort.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbStaffelSoort.Size = New System.Drawing.Size(100, 20)
        Me.cmbStaffelSoort.TabIndex = 5
        '
        'txtStaffelAantal
        '
        Me.txtStaffelAantal.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStaffelAantal.Location = New System.Drawing.Point(38, 15)
        Me.txtStaffelAantal.Name = "txtStaffelAantal"
        Me.txtStaffelAantal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtStaffelAantal.Size = New System.Drawing.Size(46, 20)
        Me.txtStaffelAantal.TabIndex = 4
        '
        'lblNa
        '
        Me.lblNa.Location = New System.Drawing.Point(19, 18)
        Me.lblNa.Name = "lblNa"
        Me.lblNa.Size = New System.Drawing.Size(13, 13)
        Me.lblNa.TabIndex = 3
        Me.lblNa.Text = "Na"
        '
        'txtStaffelKortingAantal
        '
        Me.txtStaffelKortingAantal.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStaffelKortingAantal.Location = New System.Drawing.Point(196, 15)
        Me.txtStaffelKortingAantal.Name = "txtStaffelKortingAantal"
        Me.txtStaffelKortingAantal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtStaffelKortingAantal.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtStaffelKortingAantal.Properties.Mask.EditMask = "c"
        Me.txtStaffelKortingAantal.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtStaffelKortingAantal.Size = New System.Drawing.Size(71, 20)
        Me.txtStaffelKortingAantal.TabIndex = 6
        '
        'tabChannels
        '
        Me.tabChannels.Controls.Add(Me.txtBookingPromotionId)
        Me.tabChannels.Controls.Add(Me.LabelControl6)
        Me.tabChannels.Controls.Add(Me.chkSendToBooking)
        Me.tabChannels.Controls.Add(Me.chkSendToAirbnb)
        Me.tabChannels.Name = "tabChannels"
        Me.tabChannels.Size = New System.Drawing.Size(881, 225)
        Me.tabChannels.Text = "Channels"
        '
        'txtBookingPromotionId
        '
        Me.txtBookingPromotionId.Location = New System.Drawing.Point(121, 79)
        Me.txtBookingPromotionId.Name = "txtBookingPromotionId"
        Me.txtBookingPromotionId.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtBookingPromotionId.Size = New System.Drawing.Size(204, 20)
        Me.txtBookingPromotionId.TabIndex = 10
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(49, 82)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl6.TabIndex = 9
        Me.LabelControl6.Text = "Promotion ID:"
        '
        'chkSendToBooking
        '
        Me.chkSendToBooking.Location = New System.Drawing.Point(18, 57)
        Me.chkSendToBooking.Name = "chkSendToBooking"
        Me.chkSendToBooking.Properties.Caption = "Booking.com"
        Me.chkSendToBooking.Size = New System.Drawing.Size(122, 20)
        Me.chkSendToBooking.TabIndex = 1
        '
        'chkSendToAirbnb
        '
        Me.chkSendToAirbnb.Location = New System.Drawing.Point(18, 24)
        Me.chkSendToAirbnb.Name = "chkSendToAirbnb"
        Me.chkSendToAirbnb.Properties.Caption = "Airbnb"
        Me.chkSendToAirbnb.Size = New System.Drawing.Size(122, 20)
        Me.chkSendToAirbnb.TabIndex = 0
        '
        'usrActieEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.XtraTabControl2)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.gpActie)
        Me.Name = "usrActieEditor"
        Me.Size = New System.Drawing.Size(1241, 610)
        CType(Me.gpActie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpActie.ResumeLayout(False)
        Me.gpActie.PerformLayout()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingPanel.ResumeLayout(False)
        Me.OmschrijvingPanel.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCouponcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCouponcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieEinde.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieEinde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        CType(Me.chkMeenemenInberekening.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinDagenVoorAankomst.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMagCombineren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpActief, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpActief.ResumeLayout(False)
        Me.grpActief.PerformLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStaffel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDagenVoorAankomst.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLeeftijd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAltijd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOptioneel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBijLeeftijd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        Me.XtraTabPage4.PerformLayout()
        CType(Me.chkAlleenBinnenVerblijfsperiode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLangeMidweek.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKortweekendZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerPeriode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeekend.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVastePrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDagPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKortWeekendPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMidWeekPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeekPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabStaffel.ResumeLayout(False)
        Me.tabStaffel.PerformLayout()
        CType(Me.GridControlStaffel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewStaffel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKortingCumulatief.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStaffelKortingSoort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStaffelSoort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStaffelAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStaffelKortingAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabChannels.ResumeLayout(False)
        Me.tabChannels.PerformLayout()
        CType(Me.txtBookingPromotionId.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSendToBooking.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSendToAirbnb.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
