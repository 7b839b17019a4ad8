Partial Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.colNaam = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colBeschrijving = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colAfbeelding = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.pnlMain = New DevExpress.XtraEditors.PanelControl()
        Me.tabIcal = New DevExpress.XtraTab.XtraTabControl()
        Me.tabTalen = New DevExpress.XtraTab.XtraTabPage()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.tabSettings = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl56 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSortOrderRecommended = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        Me.chkUitgeschakeld = New DevExpress.XtraEditors.CheckEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.btnAfbeeldingToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfbeeldingVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfbeeldingWijzigen = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl2 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.txtBabyWithoutBed = New DevExpress.XtraEditors.SpinEdit()
        Me.chkIsMaster = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.dtTeltMeeVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.chkAfrekenenUitPoule = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOmzetTonen = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbBtwTarief = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblBtwTarief = New DevExpress.XtraEditors.LabelControl()
        Me.chkOnlineTonen = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPrijsPerPersoon = New DevExpress.XtraEditors.CheckEdit()
        Me.lblVertrektijd = New DevExpress.XtraEditors.LabelControl()
        Me.lblAankomsttijd = New DevExpress.XtraEditors.LabelControl()
        Me.txtVertrektijd = New DevExpress.XtraEditors.TimeEdit()
        Me.txtAankomsttijd = New DevExpress.XtraEditors.TimeEdit()
        Me.lblAanbetalingspercentage = New DevExpress.XtraEditors.LabelControl()
        Me.txtAanbetalingspercentage = New DevExpress.XtraEditors.TextEdit()
        Me.txtAanbetalingsbedrag = New DevExpress.XtraEditors.CalcEdit()
        Me.lblOverlegMetAccountant = New DevExpress.XtraEditors.LabelControl()
        Me.lblKleur = New DevExpress.XtraEditors.LabelControl()
        Me.lblGrootboekOmschrijving = New DevExpress.XtraEditors.LabelControl()
        Me.cmbKleur = New DevExpress.XtraEditors.ColorEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbGrootboekrekeningen = New DevExpress.XtraEditors.SpinEdit()
        Me.txtSpecificatiecode = New DevExpress.XtraEditors.TextEdit()
        Me.tabAdres = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbLand = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtLocatie = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.txtGeoCode = New DevExpress.XtraEditors.TextEdit()
        Me.lblGeoCode = New DevExpress.XtraEditors.LabelControl()
        Me.txtUrlWebsite = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPlaats = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPostcode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAdres = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.tabMemo = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupMemo = New DevExpress.XtraEditors.GroupControl()
        Me.txtMemo = New System.Windows.Forms.RichTextBox()
        Me.tabTor = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        Me.chkToeslagTor = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTorToeslag = New DevExpress.XtraEditors.TextEdit()
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbTorType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPass = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.txtUser = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTorAccommodatie = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.tabCubilis = New DevExpress.XtraTab.XtraTabPage()
        Me.cmbRateCodes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.chkSyncWithChannelManager = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbCubilis = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.tabVrijeVelden = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSlagbomen = New DevExpress.XtraEditors.TokenEdit()
        Me.txtVrijveld5 = New DevExpress.XtraEditors.TextEdit()
        Me.lblVrijveld5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVrijveld4 = New DevExpress.XtraEditors.TextEdit()
        Me.lblVrijveld4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVrijveld3 = New DevExpress.XtraEditors.TextEdit()
        Me.lblVrijveld3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVrijveld2 = New DevExpress.XtraEditors.TextEdit()
        Me.lblVrijveld2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVrijveld1 = New DevExpress.XtraEditors.TextEdit()
        Me.lblVrijveld1 = New DevExpress.XtraEditors.LabelControl()
        Me.tabBlokkering = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlBlokkering = New DevExpress.XtraGrid.GridControl()
        Me.GridViewBlokkering = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.tabSeoLanden = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage7 = New DevExpress.XtraTab.XtraTabPage()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.txtMetaKeywords = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSeoTitle = New DevExpress.XtraEditors.TextEdit()
        Me.txtSocialDescription = New DevExpress.XtraEditors.MemoEdit()
        Me.txtMetaDescription = New DevExpress.XtraEditors.MemoEdit()
        Me.txtSocialTitle = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPage8 = New DevExpress.XtraTab.XtraTabPage()
        Me.chkHcontrolSendPlates = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHControlSendPhone = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHcontrolMarginDeparture = New DevExpress.XtraEditors.SpinEdit()
        Me.lblVerzondenOntvangen = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHcontrolPassword = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHcontrolSecret = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHcontrolEmailLogin = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHcontrolMarginArrival = New DevExpress.XtraEditors.SpinEdit()
        Me.tabpageIcal = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.txtIcalUrl = New DevExpress.XtraEditors.TextEdit()
        Me.TokenEdit1 = New DevExpress.XtraEditors.TokenEdit()
        Me.tabLegionella = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        Me.txtLegionellaApiKey = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        Me.txtLocationId = New DevExpress.XtraEditors.SpinEdit()
        Me.tabWebhotelier = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl33 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbWebhoteliers = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.tabAtLeisure = New DevExpress.XtraTab.XtraTabPage()
        Me.txtAlternatePricecode = New DevExpress.XtraEditors.LabelControl()
        Me.chkToeslagAtl = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl35 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAtlCommission = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAtlToeslag = New DevExpress.XtraEditors.TextEdit()
        Me.cmbAtlPrijstype = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl34 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl36 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAtlWachtwoord = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAtlGebruikersnaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAtlCode = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtAtlPriceCode = New DevExpress.XtraEditors.TextEdit()
        Me.tabBookingCom = New DevExpress.XtraTab.XtraTabPage()
        Me.BookingComAmountsAreRoundedInEuros = New DevExpress.XtraEditors.LabelControl()
        Me.BookingComToeslagLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.BookingComIsToeslagPercentageCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.BookingComToeslagTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BookingComSyncPricesCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.BookingComRateCodeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BookingComRoomCodeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BookingComRateCodeLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.BookingComRoomCodeLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.tabTapkey = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTapKeyMargingArrival = New DevExpress.XtraEditors.SpinEdit()
        Me.lbltapkeylastupdate = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTapkeyMarginDeparture = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.TokenEdit2 = New DevExpress.XtraEditors.TokenEdit()
        Me.tabConnections = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl50 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHotek = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Me.chkHotekDoors = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.tabAirbnb = New DevExpress.XtraTab.XtraTabPage()
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.btnListings = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        Me.chkAirbnbIsPercentage = New DevExpress.XtraEditors.CheckEdit()
        Me.txtAirbnbPrijsverhogenMet = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl49 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAirbnbRoomid = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.tabBedTypes = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlBedtypes = New DevExpress.XtraGrid.GridControl()
        Me.GridViewBedtypes = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabPrijzen = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridControlPrijzen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewPrijzen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.SchedulerControl2 = New DevExpress.XtraScheduler.SchedulerControl()
        Me.SchedulerStorage1 = New DevExpress.XtraScheduler.SchedulerStorage(Me.components)
        Me.tabKosten = New DevExpress.XtraTab.XtraTabPage()
        Me.gridAccommodatieKosten = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAccommodatieKosten = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabKenmerken = New DevExpress.XtraTab.XtraTabPage()
        Me.tabAfbeeldingen = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.AccommodatieAfbeeldingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TileView1 = New DevExpress.XtraGrid.Views.Tile.TileView()
        Me.colOrderNumber = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.colId = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.LayoutViewColumn1 = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colAccommodatie = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colAccommodatieRecord = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colValidateWhenSaving = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colIsLoaded = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colIsNew = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colIsDirty = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colTableName = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colProviderName = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colNullExceptionMessage = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colInvalidTypeExceptionMessage = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.colLengthExceptionMessage = New DevExpress.XtraGrid.Columns.TileViewColumn()
        Me.RepositoryItemImageEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.tabOnline = New DevExpress.XtraTab.XtraTabPage()
        Me.tabLandOnline = New DevExpress.XtraTab.XtraTabControl()
        Me.tabLandOnlineOmschrijving = New DevExpress.XtraTab.XtraTabPage()
        Me.tabKamers = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlBedtypes2 = New DevExpress.XtraGrid.GridControl()
        Me.GridViewBedtypes2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cmbRoomType = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.searchKenmerkenRoom = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.pnlRoomFacilities = New DevExpress.XtraEditors.PanelControl()
        Me.btnAddRoom = New DevExpress.XtraEditors.SimpleButton()
        Me.tabcontrolrooms = New DevExpress.XtraTab.XtraTabControl()
        Me.tabOrders = New DevExpress.XtraTab.XtraTabPage()
        Me.gridHistorie = New DevExpress.XtraGrid.GridControl()
        Me.GridViewHistorie = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.btnUitvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAanvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlAccommodaties = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAccommodaties = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabAccommodatieExtra = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlEindafrekeningRegels = New DevExpress.XtraGrid.GridControl()
        Me.GridViewEindafrekeningRegels = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabcommissionagreements = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupAccommodatie = New DevExpress.XtraEditors.GroupControl()
        Me.chkBeschikbaarInEigenarenomgeving = New DevExpress.XtraEditors.CheckEdit()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelOnlineOmschrijving = New DevExpress.XtraEditors.PanelControl()
        Me.OnlineOmschrijving = New usrAccommodatieText()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHuisdierenMax = New DevExpress.XtraEditors.SpinEdit()
        Me.chkHuisdieren = New DevExpress.XtraEditors.CheckEdit()
        Me.lblEigenaar = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxAantalPersonen = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinaantalPersonen = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinAantalPersonen = New DevExpress.XtraEditors.SpinEdit()
        Me.txtCode = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbEigenaar = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.OmschrijvingenPanel = New DevExpress.XtraEditors.PanelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.LabelOmschrijving = New DevExpress.XtraEditors.LabelControl()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.tabIcal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabIcal.SuspendLayout()
        Me.tabTalen.SuspendLayout()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        CType(Me.txtSortOrderRecommended.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUitgeschakeld.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBabyWithoutBed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsMaster.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTeltMeeVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTeltMeeVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAfrekenenUitPoule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOmzetTonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBtwTarief.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOnlineTonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrijsPerPersoon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVertrektijd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomsttijd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAanbetalingspercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAanbetalingsbedrag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKleur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGrootboekrekeningen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecificatiecode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAdres.SuspendLayout()
        CType(Me.cmbLand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocatie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGeoCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUrlWebsite.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPlaats.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPostcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdres.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMemo.SuspendLayout()
        CType(Me.GroupMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupMemo.SuspendLayout()
        Me.tabTor.SuspendLayout()
        CType(Me.chkToeslagTor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTorToeslag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTorType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPass.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTorAccommodatie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCubilis.SuspendLayout()
        CType(Me.cmbRateCodes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSyncWithChannelManager.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCubilis.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabVrijeVelden.SuspendLayout()
        CType(Me.txtSlagbomen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBlokkering.SuspendLayout()
        CType(Me.GridControlBlokkering, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewBlokkering, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage4.SuspendLayout()
        CType(Me.tabSeoLanden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSeoLanden.SuspendLayout()
        Me.XtraTabPage7.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.txtMetaKeywords.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeoTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSocialDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMetaDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSocialTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage8.SuspendLayout()
        CType(Me.chkHcontrolSendPlates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHControlSendPhone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHcontrolMarginDeparture.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHcontrolPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHcontrolSecret.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHcontrolEmailLogin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHcontrolMarginArrival.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpageIcal.SuspendLayout()
        CType(Me.txtIcalUrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TokenEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLegionella.SuspendLayout()
        CType(Me.txtLegionellaApiKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocationId.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabWebhotelier.SuspendLayout()
        CType(Me.cmbWebhoteliers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAtLeisure.SuspendLayout()
        CType(Me.chkToeslagAtl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAtlCommission.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAtlToeslag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAtlPrijstype.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAtlWachtwoord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAtlGebruikersnaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAtlCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAtlPriceCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBookingCom.SuspendLayout()
        CType(Me.BookingComIsToeslagPercentageCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BookingComToeslagTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BookingComSyncPricesCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BookingComRateCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BookingComRoomCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTapkey.SuspendLayout()
        CType(Me.txtTapKeyMargingArrival.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTapkeyMarginDeparture.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TokenEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabConnections.SuspendLayout()
        CType(Me.txtHotek.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHotekDoors.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAirbnb.SuspendLayout()
        CType(Me.chkAirbnbIsPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAirbnbPrijsverhogenMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAirbnbRoomid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBedTypes.SuspendLayout()
        CType(Me.GridControlBedtypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewBedtypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabPrijzen.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel2.SuspendLayout()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.GridControlPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchedulerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabKosten.SuspendLayout()
        CType(Me.gridAccommodatieKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAccommodatieKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAfbeeldingen.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccommodatieAfbeeldingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TileView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOnline.SuspendLayout()
        CType(Me.tabLandOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLandOnline.SuspendLayout()
        Me.tabKamers.SuspendLayout()
        CType(Me.GridControlBedtypes2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewBedtypes2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbRoomType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.searchKenmerkenRoom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlRoomFacilities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabcontrolrooms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOrders.SuspendLayout()
        CType(Me.gridHistorie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewHistorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage5.SuspendLayout()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAccommodatieExtra.SuspendLayout()
        CType(Me.GridControlEindafrekeningRegels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewEindafrekeningRegels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabcommissionagreements.SuspendLayout()
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupAccommodatie.SuspendLayout()
        CType(Me.chkBeschikbaarInEigenarenomgeving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelOnlineOmschrijving, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOnlineOmschrijving.SuspendLayout()
        CType(Me.txtHuisdierenMax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHuisdieren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxAantalPersonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinAantalPersonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEigenaar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmschrijvingenPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingenPanel.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colNaam
        '
        Me.colNaam.FieldName = "Naam"
        Me.colNaam.MinWidth = 13
        Me.colNaam.Name = "colNaam"
        Me.colNaam.OptionsEditForm.StartNewRow = True
        Me.colNaam.Visible = True
        Me.colNaam.VisibleIndex = 5
        Me.colNaam.Width = 50
        '
        'colBeschrijving
        '
        Me.colBeschrijving.FieldName = "Beschrijving"
        Me.colBeschrijving.MinWidth = 13
        Me.colBeschrijving.Name = "colBeschrijving"
        Me.colBeschrijving.OptionsEditForm.StartNewRow = True
        Me.colBeschrijving.Visible = True
        Me.colBeschrijving.VisibleIndex = 6
        Me.colBeschrijving.Width = 50
        '
        'colAfbeelding
        '
        Me.colAfbeelding.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.colAfbeelding.FieldName = "Afbeelding"
        Me.colAfbeelding.MinWidth = 13
        Me.colAfbeelding.Name = "colAfbeelding"
        Me.colAfbeelding.OptionsEditForm.VisibleIndex = 4
        Me.colAfbeelding.Visible = True
        Me.colAfbeelding.VisibleIndex = 4
        Me.colAfbeelding.Width = 50
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.CustomHeight = 400
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.PictureStoreMode = DevExpress.XtraEditors.Controls.PictureStoreMode.ByteArray
        Me.RepositoryItemPictureEdit1.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlMain.Controls.Add(Me.tabIcal)
        Me.pnlMain.Controls.Add(Me.XtraTabControl1)
        Me.pnlMain.Controls.Add(Me.GroupAccommodatie)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1308, 783)
        Me.pnlMain.TabIndex = 0
        '
        'tabIcal
        '
        Me.tabIcal.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tabIcal.Location = New System.Drawing.Point(386, 3)
        Me.tabIcal.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabIcal.Name = "tabIcal"
        Me.tabIcal.SelectedTabPage = Me.tabTalen
        Me.tabIcal.Size = New System.Drawing.Size(919, 196)
        Me.tabIcal.TabIndex = 2
        Me.tabIcal.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabTalen, Me.tabSettings, Me.tabAdres, Me.tabMemo, Me.tabTor, Me.tabCubilis, Me.tabVrijeVelden, Me.tabBlokkering, Me.XtraTabPage4, Me.XtraTabPage8, Me.tabpageIcal, Me.tabLegionella, Me.tabWebhotelier, Me.tabAtLeisure, Me.tabBookingCom, Me.tabTapkey, Me.tabConnections, Me.tabAirbnb, Me.tabBedTypes})
        '
        'tabTalen
        '
        Me.tabTalen.Controls.Add(Me.tabOmschrijvingen)
        Me.tabTalen.Name = "tabTalen"
        Me.tabTalen.Size = New System.Drawing.Size(917, 148)
        Me.tabTalen.Text = "Omschrijving"
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(3, 2)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage1
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(735, 105)
        Me.tabOmschrijvingen.TabIndex = 0
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(733, 80)
        Me.XtraTabPage1.Text = "Nederland"
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.LabelControl56)
        Me.tabSettings.Controls.Add(Me.LabelControl53)
        Me.tabSettings.Controls.Add(Me.txtSortOrderRecommended)
        Me.tabSettings.Controls.Add(Me.LabelControl52)
        Me.tabSettings.Controls.Add(Me.chkUitgeschakeld)
        Me.tabSettings.Controls.Add(Me.txtBabyWithoutBed)
        Me.tabSettings.Controls.Add(Me.chkIsMaster)
        Me.tabSettings.Controls.Add(Me.LabelControl39)
        Me.tabSettings.Controls.Add(Me.dtTeltMeeVanaf)
        Me.tabSettings.Controls.Add(Me.chkAfrekenenUitPoule)
        Me.tabSettings.Controls.Add(Me.chkOmzetTonen)
        Me.tabSettings.Controls.Add(Me.LabelControl18)
        Me.tabSettings.Controls.Add(Me.cmbBtwTarief)
        Me.tabSettings.Controls.Add(Me.lblBtwTarief)
        Me.tabSettings.Controls.Add(Me.chkOnlineTonen)
        Me.tabSettings.Controls.Add(Me.chkPrijsPerPersoon)
        Me.tabSettings.Controls.Add(Me.lblVertrektijd)
        Me.tabSettings.Controls.Add(Me.lblAankomsttijd)
        Me.tabSettings.Controls.Add(Me.txtVertrektijd)
        Me.tabSettings.Controls.Add(Me.txtAankomsttijd)
        Me.tabSettings.Controls.Add(Me.lblAanbetalingspercentage)
        Me.tabSettings.Controls.Add(Me.txtAanbetalingspercentage)
        Me.tabSettings.Controls.Add(Me.txtAanbetalingsbedrag)
        Me.tabSettings.Controls.Add(Me.lblOverlegMetAccountant)
        Me.tabSettings.Controls.Add(Me.lblKleur)
        Me.tabSettings.Controls.Add(Me.lblGrootboekOmschrijving)
        Me.tabSettings.Controls.Add(Me.cmbKleur)
        Me.tabSettings.Controls.Add(Me.LabelControl6)
        Me.tabSettings.Controls.Add(Me.cmbGrootboekrekeningen)
        Me.tabSettings.Controls.Add(Me.txtSpecificatiecode)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(917, 148)
        Me.tabSettings.Text = "Instellingen"
        '
        'LabelControl56
        '
        Me.LabelControl56.Location = New System.Drawing.Point(216, 126)
        Me.LabelControl56.Name = "LabelControl56"
        Me.LabelControl56.Size = New System.Drawing.Size(76, 13)
        Me.LabelControl56.TabIndex = 64
        Me.LabelControl56.Text = "(Hoger is beter)"
        '
        'LabelControl53
        '
        Me.LabelControl53.Location = New System.Drawing.Point(11, 125)
        Me.LabelControl53.Name = "LabelControl53"
        Me.LabelControl53.Size = New System.Drawing.Size(118, 13)
        Me.LabelControl53.TabIndex = 63
        Me.LabelControl53.Text = "Aanbevolen waardering:"
        '
        'txtSortOrderRecommended
        '
        Me.txtSortOrderRecommended.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSortOrderRecommended.Location = New System.Drawing.Point(154, 122)
        Me.txtSortOrderRecommended.Name = "txtSortOrderRecommended"
        Me.txtSortOrderRecommended.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSortOrderRecommended.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtSortOrderRecommended.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtSortOrderRecommended.Size = New System.Drawing.Size(56, 20)
        Me.txtSortOrderRecommended.TabIndex = 62
        '
        'LabelControl52
        '
        Me.LabelControl52.Location = New System.Drawing.Point(337, 14)
        Me.LabelControl52.Name = "LabelControl52"
        Me.LabelControl52.Size = New System.Drawing.Size(126, 13)
        Me.LabelControl52.TabIndex = 26
        Me.LabelControl52.Text = "Aantal baby's zonder bed:"
        '
        'chkUitgeschakeld
        '
        Me.chkUitgeschakeld.Location = New System.Drawing.Point(619, 69)
        Me.chkUitgeschakeld.MenuManager = Me.BarManager1
        Me.chkUitgeschakeld.Name = "chkUitgeschakeld"
        Me.chkUitgeschakeld.Properties.Caption = "Uitgeschakeld"
        Me.chkUitgeschakeld.Size = New System.Drawing.Size(217, 20)
        Me.chkUitgeschakeld.TabIndex = 61
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl2)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.btnAfbeeldingToevoegen, Me.btnAfbeeldingVerwijderen, Me.btnAfbeeldingWijzigen})
        Me.BarManager1.MaxItemId = 37
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(260, 342)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAfbeeldingToevoegen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAfbeeldingVerwijderen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAfbeeldingWijzigen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl2
        Me.Bar1.Text = "Custom 3"
        '
        'btnAfbeeldingToevoegen
        '
        Me.btnAfbeeldingToevoegen.Caption = "&Afbeelding toevoegen"
        Me.btnAfbeeldingToevoegen.Id = 34
        Me.btnAfbeeldingToevoegen.Name = "btnAfbeeldingToevoegen"
        '
        'btnAfbeeldingVerwijderen
        '
        Me.btnAfbeeldingVerwijderen.Caption = "Afbeelding &verwijderen"
        Me.btnAfbeeldingVerwijderen.Id = 35
        Me.btnAfbeeldingVerwijderen.Name = "btnAfbeeldingVerwijderen"
        '
        'btnAfbeeldingWijzigen
        '
        Me.btnAfbeeldingWijzigen.Caption = "Afbeelding &wijzigen"
        Me.btnAfbeeldingWijzigen.Id = 36
        Me.btnAfbeeldingWijzigen.Name = "btnAfbeeldingWijzigen"
        '
        'StandaloneBarDockControl2
        '
        Me.StandaloneBarDockControl2.CausesValidation = False
        Me.StandaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl2.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl2.Manager = Me.BarManager1
        Me.StandaloneBarDockControl2.Name = "StandaloneBarDockControl2"
        Me.StandaloneBarDockControl2.Size = New System.Drawing.Size(1295, 23)
        Me.StandaloneBarDockControl2.Text = "StandaloneBarDockControl2"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1308, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 783)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1308, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 783)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1308, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 783)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Open in editor"
        Me.BarButtonItem1.Id = 33
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'txtBabyWithoutBed
        '
        Me.txtBabyWithoutBed.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBabyWithoutBed.Location = New System.Drawing.Point(472, 11)
        Me.txtBabyWithoutBed.Name = "txtBabyWithoutBed"
        Me.txtBabyWithoutBed.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtBabyWithoutBed.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtBabyWithoutBed.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.RegExpMaskManager))
        Me.txtBabyWithoutBed.Properties.MaskSettings.Set("allowBlankInput", True)
        Me.txtBabyWithoutBed.Properties.MaskSettings.Set("mask", "[0-9]+")
        Me.txtBabyWithoutBed.Size = New System.Drawing.Size(48, 20)
        Me.txtBabyWithoutBed.TabIndex = 27
        '
        'chkIsMaster
        '
        Me.chkIsMaster.Location = New System.Drawing.Point(619, 113)
        Me.chkIsMaster.MenuManager = Me.BarManager1
        Me.chkIsMaster.Name = "chkIsMaster"
        Me.chkIsMaster.Properties.Caption = "Master (Nextpax/@Leisure/Travelbase)"
        Me.chkIsMaster.Size = New System.Drawing.Size(231, 20)
        Me.chkIsMaster.TabIndex = 60
        '
        'LabelControl39
        '
        Me.LabelControl39.Location = New System.Drawing.Point(337, 116)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(76, 13)
        Me.LabelControl39.TabIndex = 59
        Me.LabelControl39.Text = "Telt mee vanaf:"
        '
        'dtTeltMeeVanaf
        '
        Me.dtTeltMeeVanaf.EditValue = Nothing
        Me.dtTeltMeeVanaf.Location = New System.Drawing.Point(474, 113)
        Me.dtTeltMeeVanaf.MenuManager = Me.BarManager1
        Me.dtTeltMeeVanaf.Name = "dtTeltMeeVanaf"
        Me.dtTeltMeeVanaf.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.dtTeltMeeVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtTeltMeeVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtTeltMeeVanaf.Size = New System.Drawing.Size(120, 20)
        Me.dtTeltMeeVanaf.TabIndex = 58
        '
        'chkAfrekenenUitPoule
        '
        Me.chkAfrekenenUitPoule.Location = New System.Drawing.Point(240, 150)
        Me.chkAfrekenenUitPoule.MenuManager = Me.BarManager1
        Me.chkAfrekenenUitPoule.Name = "chkAfrekenenUitPoule"
        Me.chkAfrekenenUitPoule.Properties.Caption = "Afrekenen uit poule"
        Me.chkAfrekenenUitPoule.Size = New System.Drawing.Size(202, 20)
        Me.chkAfrekenenUitPoule.TabIndex = 57
        '
        'chkOmzetTonen
        '
        Me.chkOmzetTonen.Location = New System.Drawing.Point(15, 150)
        Me.chkOmzetTonen.MenuManager = Me.BarManager1
        Me.chkOmzetTonen.Name = "chkOmzetTonen"
        Me.chkOmzetTonen.Properties.Caption = "Omzet tonen in eigenarenmodule"
        Me.chkOmzetTonen.Size = New System.Drawing.Size(257, 20)
        Me.chkOmzetTonen.TabIndex = 56
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(11, 45)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl18.TabIndex = 54
        Me.LabelControl18.Text = "Specificatiecode:"
        '
        'cmbBtwTarief
        '
        Me.cmbBtwTarief.Location = New System.Drawing.Point(472, 37)
        Me.cmbBtwTarief.Name = "cmbBtwTarief"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
