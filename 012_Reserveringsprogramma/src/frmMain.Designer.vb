Partial Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents Form1_Fill_Panel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents grpStamgegevens As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents grpReserveringen As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupControlContainer2 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer1 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents btnBestand As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuGaNaarReserveringen As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuOpties As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuHelp As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuBeeld As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuLinks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuBoven As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuInstellingen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuStijl As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents mnuInhoud As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuHelpTutorials As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuHelpZoeken As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents treeReserveringen As DevExpress.XtraTreeList.TreeList
    Friend WithEvents treeStamgegevens As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents RepositoryItemImageEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemImageEdit
    Friend WithEvents mnuRapporten As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuKlanten As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuAdressenlijst As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuReserveringen As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuAlleReserveringen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuOpenstaandeReserveringen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuOpenstaandMetBetaling As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuOpenstaandZonderBetaling As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuNietGefactureerdeReserveringen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuFacturen As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuAlleFacturen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuOpenstaandeFacturen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuVervallenFacturen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem18 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnubtnNieuw As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuNieuw As DevExpress.XtraBars.PopupMenu
    Friend WithEvents btnNieuwKlant As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuwAccommodatie As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuwReservering As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuwKosten As DevExpress.XtraBars.BarButtonItem

    ''' <summary>
    ''' Builds the main window: ribbon (Bestand, Start, Beeld) with its status bar, the navigation
    ''' bar with the four trees on the left of the split container, the popup menus and the print
    ''' preview control. The right panel holds the screen that is shown.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.Form1_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.grpStamgegevens = New DevExpress.XtraNavBar.NavBarGroup()
        Me.grpReserveringen = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer2 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.NavBarGroupControlContainer1 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.btnBestand = New DevExpress.XtraBars.BarSubItem()
        Me.mnuGaNaarReserveringen = New DevExpress.XtraBars.BarSubItem()
        Me.mnuOpties = New DevExpress.XtraBars.BarSubItem()
        Me.mnuHelp = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuBeeld = New DevExpress.XtraBars.BarSubItem()
        Me.mnuLinks = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuBoven = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuInstellingen = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuStijl = New DevExpress.XtraBars.BarSubItem()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.mnuInhoud = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuHelpTutorials = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuHelpZoeken = New DevExpress.XtraBars.BarButtonItem()
        Me.treeReserveringen = New DevExpress.XtraTreeList.TreeList()
        Me.treeStamgegevens = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.RepositoryItemImageEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.mnuRapporten = New DevExpress.XtraBars.BarSubItem()
        Me.mnuKlanten = New DevExpress.XtraBars.BarSubItem()
        Me.mnuAdressenlijst = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuReserveringen = New DevExpress.XtraBars.BarSubItem()
        Me.mnuAlleReserveringen = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuOpenstaandeReserveringen = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuOpenstaandMetBetaling = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuOpenstaandZonderBetaling = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuNietGefactureerdeReserveringen = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuFacturen = New DevExpress.XtraBars.BarSubItem()
        Me.mnuAlleFacturen = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuOpenstaandeFacturen = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuVervallenFacturen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem18 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnubtnNieuw = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuNieuw = New DevExpress.XtraBars.PopupMenu()
        Me.btnNieuwKlant = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuwAccommodatie = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuwReservering = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuwKosten = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuItemOpenen = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuItemVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuEerste = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuVorige = New DevExpress.XtraBars.BarButtonItem()
        Me.txtNavigatie = New DevExpress.XtraBars.BarEditItem()
        Me.mnuVolgende = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuLaatste = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.btnWachtwoordVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.btnGaNaarDashboard = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.btnGaNaarAccommodaties = New DevExpress.XtraBars.BarButtonItem()
        Me.btnGaNaarKlanten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnGaNaarExtraKosten = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAanwezigheidslijst = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLicentie = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAccommodatieKenmerken = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOnlineInstellingen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSyncSnelStart = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu()
        Me.btnNieuweMap = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerwijderMap = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnWijzigNaam = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuweAccommodatie = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSyncExact = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuSnelStart = New DevExpress.XtraBars.PopupMenu()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnEmailInstellingen = New DevExpress.XtraBars.BarButtonItem()
        Me.AlertControl1 = New DevExpress.XtraBars.Alerter.AlertControl()
        Me.mnuWeb = New DevExpress.XtraBars.PopupMenu()
        Me.BarButtonItem15 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem16 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem17 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem20 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem19 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem21 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem22 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAantalVerhuringenTalrora = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSamenvoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuweEigenaar = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.grpNavigatieVenster = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpSync = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.RibbonPage3 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.BarButtonGroup1 = New DevExpress.XtraBars.BarButtonGroup()
        Me.grpItem = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpNavigatie = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.pgBestand = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.grpDatabase = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpStijl = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpRapportage = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer3 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.TreeReports = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn3 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemImageComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.RepositoryItemImageEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.PrintControl1 = New DevExpress.XtraPrinting.Control.PrintControl()
        Me.PrintPreviewBarItem1 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintRibbonController1 = New DevExpress.XtraPrinting.Preview.PrintRibbonController()
        Me.PrintPreviewStaticItem1 = New DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.ProgressBarEditItem1 = New DevExpress.XtraPrinting.Preview.ProgressBarEditItem()
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.PrintPreviewBarItem48 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.BarButtonItem24 = New DevExpress.XtraBars.BarButtonItem()
        Me.PrintPreviewStaticItem2 = New DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem()
        Me.ZoomTrackBarEditItem1 = New DevExpress.XtraPrinting.Preview.ZoomTrackBarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.PrintPreviewBarItem2 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem3 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem4 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem5 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem6 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem7 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem8 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem9 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem10 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem11 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem12 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem13 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem14 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem15 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem16 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem17 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnRapportKopierenNaar = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerwijderRapport = New DevExpress.XtraBars.BarButtonItem()
        Me.btnWijzigenRapport = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuReports = New DevExpress.XtraBars.PopupMenu()
        Me.cmbDatabases = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.btnPrijs = New DevExpress.XtraBars.BarButtonItem()
        Me.btnICY = New DevExpress.XtraBars.BarButtonItem()
        Me.btnArrangement = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem23 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVakanties = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuwTouroperator = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuweBetaalwijze = New DevExpress.XtraBars.BarButtonItem()
        Me.StatusTekst = New DevExpress.XtraBars.BarStaticItem()
        Me.WorkspaceManager1 = New DevExpress.Utils.WorkspaceManager()
        Me.BarWorkspaceMenuItem1 = New DevExpress.XtraBars.BarWorkspaceMenuItem()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnDbVerversen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExtraVerkoop = New DevExpress.XtraBars.BarButtonItem()
        Me.grpOnderhoud = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer4 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.TreeOnderhoud = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn4 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemImageComboBox3 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.RepositoryItemImageEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.btnNieuwKenmerk = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuwDocument = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuweBrief = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerzamelfactuur = New DevExpress.XtraBars.BarButtonItem()
        Me.btnReserveringgroepVertalingen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUpdaten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnReserveringenImporteren = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnOptimaliseren = New DevExpress.XtraBars.BarButtonItem()
        Me.btnTor = New DevExpress.XtraBars.BarButtonItem()
        Me.btnCubilis = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSmartHotel = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem27 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem28 = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenu3 = New DevExpress.XtraBars.PopupMenu()
        Me.btnSmarthotelBeschikbaarheid = New DevExpress.XtraBars.BarButtonItem()
        Me.btnChannelLog = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSmarthotelPrijzenBijwerken = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSmarthotelReserveringenOphalen = New DevExpress.XtraBars.BarButtonItem()
        Me.ReserveringenVanafDagen = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.RepositoryItemSearchLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit()
        Me.btnNuvopos = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem29 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem30 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem31 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem32 = New DevExpress.XtraBars.BarButtonItem()
        Me.chkToegangSupportBarItem = New DevExpress.XtraBars.BarEditItem()
        Me.chkToegangSupport = New DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch()
        Me.btnLogout = New DevExpress.XtraBars.BarButtonItem()
        Me.btnGroepOmhoog = New DevExpress.XtraBars.BarButtonItem()
        Me.btnGroepOmlaag = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuweTaak = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem4 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem33 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnGroepenDichtklappen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrijzenControleren = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAtLeisure = New DevExpress.XtraBars.BarButtonItem()
        Me.SkinDropDownButtonItem1 = New DevExpress.XtraBars.SkinDropDownButtonItem()
        Me.SkinRibbonGalleryBarItem1 = New DevExpress.XtraBars.SkinRibbonGalleryBarItem()
        Me.SkinPaletteRibbonGalleryBarItem1 = New DevExpress.XtraBars.SkinPaletteRibbonGalleryBarItem()
        Me.btnPrullenbak = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBookingCom = New DevExpress.XtraBars.BarButtonItem()
        Me.ImagesReserveringen = New DevExpress.Utils.DPIAwareImageCollection()
        Me.ImagesReports = New DevExpress.Utils.DPIAwareImageCollection()
        Me.ImagesStamgegevens = New DevExpress.Utils.DPIAwareImageCollection()
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem()
        Me.grpAnalyse = New DevExpress.XtraNavBar.NavBarGroup()
        Me.reserveringenItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.accommodatieItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.extrakostenItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.dagrapportageItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.SuspendLayout()
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnBestand, Me.mnuGaNaarReserveringen, Me.mnuOpties, Me.mnuHelp, Me.BarButtonItem5, Me.mnuBeeld, Me.mnuLinks, Me.mnuBoven, Me.mnuInstellingen, Me.mnuStijl, Me.BarCheckItem1, Me.mnuInhoud, Me.mnuHelpTutorials, Me.mnuHelpZoeken, Me.mnuRapporten, Me.mnuKlanten, Me.mnuAdressenlijst, Me.mnuReserveringen, Me.mnuAlleReserveringen, Me.mnuOpenstaandeReserveringen, Me.mnuOpenstaandMetBetaling, Me.mnuOpenstaandZonderBetaling, Me.mnuNietGefactureerdeReserveringen, Me.mnuFacturen, Me.mnuAlleFacturen, Me.mnuOpenstaandeFacturen, Me.mnuVervallenFacturen, Me.BarButtonItem6, Me.BarButtonItem18, Me.mnubtnNieuw, Me.btnNieuwKlant, Me.btnNieuwAccommodatie, Me.btnNieuwReservering, Me.btnNieuwKosten, Me.mnuItemOpenen, Me.mnuItemVerwijderen, Me.mnuEerste, Me.mnuVorige, Me.txtNavigatie, Me.mnuVolgende, Me.mnuLaatste, Me.BarStaticItem1, Me.btnWachtwoordVerwijderen, Me.BarSubItem1, Me.btnGaNaarDashboard, Me.BarSubItem2, Me.btnGaNaarAccommodaties, Me.btnGaNaarKlanten, Me.btnGaNaarExtraKosten, Me.BarButtonItem1, Me.BarEditItem1, Me.BarButtonItem2, Me.btnAanwezigheidslijst, Me.BarSubItem3, Me.BarButtonItem4, Me.btnLicentie, Me.btnAccommodatieKenmerken, Me.btnOnlineInstellingen, Me.btnSyncSnelStart, Me.btnNieuweMap, Me.btnVerwijderMap, Me.BarButtonItem8, Me.btnWijzigNaam, Me.BarButtonItem9, Me.btnNieuweAccommodatie, Me.BarStaticItem2, Me.BarButtonItem10, Me.btnSyncExact, Me.BarButtonItem11, Me.BarButtonItem12, Me.BarButtonItem13, Me.btnEmailInstellingen, Me.BarButtonItem15, Me.BarButtonItem16, Me.BarButtonItem17, Me.BarButtonItem20, Me.BarButtonItem19, Me.BarButtonItem3, Me.BarButtonItem21, Me.BarButtonItem22, Me.btnAantalVerhuringenTalrora, Me.btnSamenvoegen, Me.btnNieuweEigenaar, Me.BarButtonGroup1, Me.PrintPreviewBarItem1, Me.PrintPreviewStaticItem1, Me.BarStaticItem3, Me.ProgressBarEditItem1, Me.PrintPreviewBarItem48, Me.BarButtonItem24, Me.PrintPreviewStaticItem2, Me.ZoomTrackBarEditItem1, Me.PrintPreviewBarItem2, Me.PrintPreviewBarItem3, Me.PrintPreviewBarItem4, Me.PrintPreviewBarItem5, Me.PrintPreviewBarItem6, Me.PrintPreviewBarItem7, Me.PrintPreviewBarItem8, Me.PrintPreviewBarItem9, Me.PrintPreviewBarItem10, Me.PrintPreviewBarItem11, Me.PrintPreviewBarItem12, Me.PrintPreviewBarItem13, Me.PrintPreviewBarItem14, Me.PrintPreviewBarItem15, Me.PrintPreviewBarItem16, Me.PrintPreviewBarItem17, Me.btnRapportKopierenNaar, Me.btnVerwijderRapport, Me.btnWijzigenRapport, Me.cmbDatabases, Me.btnPrijs, Me.btnICY, Me.btnArrangement, Me.BarButtonItem7, Me.BarButtonItem14, Me.BarButtonItem23, Me.btnVakanties, Me.btnNieuwTouroperator, Me.btnNieuweBetaalwijze, Me.StatusTekst, Me.BarWorkspaceMenuItem1, Me.btnDbVerversen, Me.btnExtraVerkoop, Me.btnNieuwKenmerk, Me.btnNieuwDocument, Me.btnNieuweBrief, Me.btnVerzamelfactuur, Me.btnReserveringgroepVertalingen, Me.btnUpdaten, Me.btnReserveringenImporteren, Me.btnOptimaliseren, Me.btnTor, Me.btnCubilis, Me.btnSmartHotel, Me.BarButtonItem27, Me.BarButtonItem28, Me.btnSmarthotelBeschikbaarheid, Me.btnChannelLog, Me.btnSmarthotelPrijzenBijwerken, Me.btnSmarthotelReserveringenOphalen, Me.ReserveringenVanafDagen, Me.btnNuvopos, Me.BarButtonItem29, Me.BarButtonItem30, Me.BarButtonItem31, Me.BarButtonItem32, Me.chkToegangSupportBarItem, Me.btnLogout, Me.btnGroepOmhoog, Me.btnGroepOmlaag, Me.btnNieuweTaak, Me.BarStaticItem4, Me.BarButtonItem33, Me.btnGroepenDichtklappen, Me.btnPrijzenControleren, Me.btnAtLeisure, Me.SkinDropDownButtonItem1, Me.SkinRibbonGalleryBarItem1, Me.SkinPaletteRibbonGalleryBarItem1, Me.btnPrullenbak, Me.btnBookingCom, Me.BarSubItem4})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox1, Me.RepositoryItemImageEdit1, Me.RepositoryItemSpinEdit1, Me.RepositoryItemTextEdit1, Me.RepositoryItemImageComboBox2, Me.RepositoryItemImageEdit2, Me.RepositoryItemProgressBar1, Me.RepositoryItemZoomTrackBar1, Me.RepositoryItemComboBox1, Me.RepositoryItemImageComboBox3, Me.RepositoryItemImageEdit3, Me.RepositoryItemSpinEdit2, Me.RepositoryItemSearchLookUpEdit1, Me.chkToegangSupport})
        Me.txtNavigatie.Edit = Me.RepositoryItemTextEdit1
        Me.BarEditItem1.Edit = Me.RepositoryItemSpinEdit1
        Me.cmbDatabases.Edit = Me.RepositoryItemSearchLookUpEdit1
        Me.ReserveringenVanafDagen.Edit = Me.RepositoryItemSpinEdit2
        Me.chkToegangSupportBarItem.Edit = Me.chkToegangSupport
        Me.ProgressBarEditItem1.Edit = Me.RepositoryItemProgressBar1
        Me.ZoomTrackBarEditItem1.Edit = Me.RepositoryItemZoomTrackBar1
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.pgBestand, Me.RibbonPage1, Me.RibbonPage3})
        Me.pgBestand.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.grpDatabase, Me.RibbonPageGroup6, Me.grpSync})
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.grpItem, Me.grpNavigatie, Me.RibbonPageGroup4})
        Me.RibbonPage3.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.grpNavigatieVenster, Me.grpStijl})
        Me.grpDatabase.ItemLinks.Add(Me.cmbDatabases)
        Me.grpDatabase.ItemLinks.Add(Me.btnDbVerversen)
        Me.grpDatabase.ItemLinks.Add(Me.chkToegangSupportBarItem)
        Me.grpDatabase.ItemLinks.Add(Me.btnLicentie)
        Me.grpDatabase.ItemLinks.Add(Me.btnWachtwoordVerwijderen)
        Me.grpDatabase.ItemLinks.Add(Me.btnUpdaten)
        Me.grpDatabase.ItemLinks.Add(Me.btnPrullenbak)
        Me.grpDatabase.ItemLinks.Add(Me.btnLogout)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.mnuInstellingen)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.btnOnlineInstellingen)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.btnEmailInstellingen)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.btnAccommodatieKenmerken)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.btnReserveringgroepVertalingen)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.btnNuvopos)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnSamenvoegen)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnVerzamelfactuur)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnReserveringenImporteren)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnOptimaliseren)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnPrijzenControleren)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnExtraVerkoop)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.mnuRapporten)
        Me.grpSync.ItemLinks.Add(Me.BarStaticItem2)
        Me.grpSync.ItemLinks.Add(Me.btnSyncSnelStart)
        Me.grpSync.ItemLinks.Add(Me.btnSyncExact)
        Me.grpSync.ItemLinks.Add(Me.btnTor)
        Me.grpSync.ItemLinks.Add(Me.btnCubilis)
        Me.grpSync.ItemLinks.Add(Me.btnSmartHotel)
        Me.grpSync.ItemLinks.Add(Me.btnSmarthotelBeschikbaarheid)
        Me.grpSync.ItemLinks.Add(Me.btnSmarthotelPrijzenBijwerken)
        Me.grpSync.ItemLinks.Add(Me.btnSmarthotelReserveringenOphalen)
        Me.grpSync.ItemLinks.Add(Me.btnChannelLog)
        Me.grpSync.ItemLinks.Add(Me.btnICY)
        Me.grpSync.ItemLinks.Add(Me.btnAtLeisure)
        Me.grpSync.ItemLinks.Add(Me.btnBookingCom)
        Me.grpItem.ItemLinks.Add(Me.mnubtnNieuw)
        Me.grpItem.ItemLinks.Add(Me.mnuItemOpenen)
        Me.grpItem.ItemLinks.Add(Me.mnuItemVerwijderen)
        Me.grpNavigatie.ItemLinks.Add(Me.mnuEerste)
        Me.grpNavigatie.ItemLinks.Add(Me.mnuVorige)
        Me.grpNavigatie.ItemLinks.Add(Me.txtNavigatie)
        Me.grpNavigatie.ItemLinks.Add(Me.mnuVolgende)
        Me.grpNavigatie.ItemLinks.Add(Me.mnuLaatste)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.ReserveringenVanafDagen)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.btnGroepenDichtklappen)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.mnuGaNaarReserveringen)
        Me.grpNavigatieVenster.ItemLinks.Add(Me.mnuLinks)
        Me.grpNavigatieVenster.ItemLinks.Add(Me.mnuBoven)
        Me.grpStijl.ItemLinks.Add(Me.SkinDropDownButtonItem1)
        Me.grpStijl.ItemLinks.Add(Me.SkinRibbonGalleryBarItem1)
        Me.grpStijl.ItemLinks.Add(Me.SkinPaletteRibbonGalleryBarItem1)
        Me.grpStijl.ItemLinks.Add(Me.BarWorkspaceMenuItem1)
        Me.mnuRapporten.AddItems(New DevExpress.XtraBars.BarItem() {Me.mnuKlanten, Me.mnuReserveringen, Me.mnuFacturen, Me.BarSubItem3})
        Me.mnuKlanten.AddItems(New DevExpress.XtraBars.BarItem() {Me.mnuAdressenlijst, Me.BarButtonItem2, Me.btnAanwezigheidslijst, Me.BarButtonItem20})
        Me.mnuReserveringen.AddItems(New DevExpress.XtraBars.BarItem() {Me.mnuAlleReserveringen, Me.mnuOpenstaandeReserveringen, Me.mnuOpenstaandMetBetaling, Me.mnuOpenstaandZonderBetaling, Me.mnuNietGefactureerdeReserveringen})
        Me.mnuFacturen.AddItems(New DevExpress.XtraBars.BarItem() {Me.mnuAlleFacturen, Me.mnuOpenstaandeFacturen, Me.mnuVervallenFacturen})
        Me.BarSubItem3.AddItems(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem4, Me.BarButtonItem3, Me.BarButtonItem21, Me.btnAantalVerhuringenTalrora})
        Me.mnuGaNaarReserveringen.AddItems(New DevExpress.XtraBars.BarItem() {Me.BarSubItem1, Me.BarSubItem2})
        Me.BarSubItem1.AddItems(New DevExpress.XtraBars.BarItem() {Me.btnGaNaarDashboard})
        Me.BarSubItem2.AddItems(New DevExpress.XtraBars.BarItem() {Me.btnGaNaarKlanten, Me.btnGaNaarAccommodaties, Me.btnGaNaarExtraKosten})
        Me.mnuHelp.AddItems(New DevExpress.XtraBars.BarItem() {Me.mnuInhoud, Me.mnuHelpTutorials, Me.mnuHelpZoeken})
        Me.mnuBeeld.AddItems(New DevExpress.XtraBars.BarItem() {Me.mnuLinks, Me.mnuBoven})
        Me.mnuOpties.AddItems(New DevExpress.XtraBars.BarItem() {Me.mnuInstellingen, Me.btnOnlineInstellingen, Me.btnEmailInstellingen})
        Me.mnuNieuw.Ribbon = Me.RibbonControl1
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuwReservering)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuwKlant)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuweEigenaar)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuwAccommodatie)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuwKosten)
        Me.mnuNieuw.ItemLinks.Add(Me.btnPrijs)
        Me.mnuNieuw.ItemLinks.Add(Me.btnArrangement)
        Me.mnuNieuw.ItemLinks.Add(Me.btnVakanties)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuwTouroperator)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuweBetaalwijze)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuwKenmerk)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuwDocument)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuweBrief)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuweTaak)
        Me.PopupMenu1.Ribbon = Me.RibbonControl1
        Me.PopupMenu1.ItemLinks.Add(Me.btnGroepOmhoog)
        Me.PopupMenu1.ItemLinks.Add(Me.btnGroepOmlaag)
        Me.PopupMenu1.ItemLinks.Add(Me.btnGroepenDichtklappen)
        Me.PopupMenu1.ItemLinks.Add(Me.btnNieuweAccommodatie)
        Me.PopupMenu1.ItemLinks.Add(Me.btnWijzigNaam)
        Me.PopupMenuReports.Ribbon = Me.RibbonControl1
        Me.PopupMenuReports.ItemLinks.Add(Me.btnWijzigenRapport)
        Me.PopupMenuReports.ItemLinks.Add(Me.btnVerwijderRapport)
        Me.PopupMenuReports.ItemLinks.Add(Me.btnRapportKopierenNaar)
        Me.PopupMenuReports.ItemLinks.Add(Me.btnNieuweMap)
        Me.PopupMenuReports.ItemLinks.Add(Me.btnVerwijderMap)
        Me.mnuSnelStart.Ribbon = Me.RibbonControl1
        Me.mnuSnelStart.ItemLinks.Add(Me.BarButtonItem11)
        Me.mnuSnelStart.ItemLinks.Add(Me.BarButtonItem12)
        Me.PopupMenu3.Ribbon = Me.RibbonControl1
        Me.PopupMenu3.ItemLinks.Add(Me.BarButtonItem15)
        Me.PopupMenu3.ItemLinks.Add(Me.BarButtonItem16)
        Me.PopupMenu3.ItemLinks.Add(Me.BarButtonItem17)
        Me.mnuWeb.Ribbon = Me.RibbonControl1
        Me.mnuWeb.ItemLinks.Add(Me.BarButtonItem30)
        Me.mnuWeb.ItemLinks.Add(Me.BarButtonItem31)
        Me.mnuWeb.ItemLinks.Add(Me.BarButtonItem32)
        Me.mnubtnNieuw.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.mnubtnNieuw.DropDownControl = Me.mnuNieuw
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.ItemLinks.Add(Me.StatusTekst)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem1)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem3)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem4)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.ProgressBarEditItem1)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewStaticItem1)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewStaticItem2)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.ZoomTrackBarEditItem1)
        Me.RibbonControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonStatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PrintRibbonController1.PrintControl = Me.PrintControl1
        Me.treeReserveringen.Columns.Add(Me.TreeListColumn1)
        Me.TreeListColumn1.FieldName = "Naam"
        Me.TreeListColumn1.Visible = True
        Me.treeReserveringen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeReserveringen.Name = "treeReserveringen"
        Me.treeReserveringen.StateImageList = Me.ImagesReserveringen
        Me.treeReserveringen.OptionsView.ShowColumns = False
        Me.NavBarGroupControlContainer1.Controls.Add(Me.treeReserveringen)
        Me.grpReserveringen.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.grpReserveringen.Name = "grpReserveringen"
        Me.grpReserveringen.ControlContainer = Me.NavBarGroupControlContainer1
        Me.NavBarControl1.Controls.Add(Me.NavBarGroupControlContainer1)
        Me.treeStamgegevens.Columns.Add(Me.TreeListColumn2)
        Me.TreeListColumn2.FieldName = "Naam"
        Me.TreeListColumn2.Visible = True
        Me.treeStamgegevens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeStamgegevens.Name = "treeStamgegevens"
        Me.treeStamgegevens.StateImageList = Me.ImagesStamgegevens
        Me.treeStamgegevens.OptionsView.ShowColumns = False
        Me.NavBarGroupControlContainer2.Controls.Add(Me.treeStamgegevens)
        Me.grpStamgegevens.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.grpStamgegevens.Name = "grpStamgegevens"
        Me.grpStamgegevens.ControlContainer = Me.NavBarGroupControlContainer2
        Me.NavBarControl1.Controls.Add(Me.NavBarGroupControlContainer2)
        Me.TreeReports.Columns.Add(Me.TreeListColumn3)
        Me.TreeListColumn3.FieldName = "Naam"
        Me.TreeListColumn3.Visible = True
        Me.TreeReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeReports.Name = "TreeReports"
        Me.TreeReports.StateImageList = Me.ImagesReports
        Me.TreeReports.OptionsView.ShowColumns = False
        Me.NavBarGroupControlContainer3.Controls.Add(Me.TreeReports)
        Me.grpRapportage.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.grpRapportage.Name = "grpRapportage"
        Me.grpRapportage.ControlContainer = Me.NavBarGroupControlContainer3
        Me.NavBarControl1.Controls.Add(Me.NavBarGroupControlContainer3)
        Me.TreeOnderhoud.Columns.Add(Me.TreeListColumn4)
        Me.TreeListColumn4.FieldName = "Naam"
        Me.TreeListColumn4.Visible = True
        Me.TreeOnderhoud.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeOnderhoud.Name = "TreeOnderhoud"
        Me.TreeOnderhoud.StateImageList = Me.ImagesStamgegevens
        Me.TreeOnderhoud.OptionsView.ShowColumns = False
        Me.NavBarGroupControlContainer4.Controls.Add(Me.TreeOnderhoud)
        Me.grpOnderhoud.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.grpOnderhoud.Name = "grpOnderhoud"
        Me.grpOnderhoud.ControlContainer = Me.NavBarGroupControlContainer4
        Me.NavBarControl1.Controls.Add(Me.NavBarGroupControlContainer4)
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.grpReserveringen, Me.grpStamgegevens, Me.grpRapportage, Me.grpOnderhoud, Me.grpAnalyse})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.reserveringenItem, Me.accommodatieItem, Me.extrakostenItem, Me.dagrapportageItem})
        Me.grpAnalyse.Name = "grpAnalyse"
        Me.grpAnalyse.ItemLinks.Add(Me.reserveringenItem)
        Me.grpAnalyse.ItemLinks.Add(Me.accommodatieItem)
        Me.grpAnalyse.ItemLinks.Add(Me.extrakostenItem)
        Me.grpAnalyse.ItemLinks.Add(Me.dagrapportageItem)
        Me.grpReserveringen.Expanded = True
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.NavBarControl1)
        Me.SplitContainerControl1.SplitterPosition = 260
        Me.PrintControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintControl1.Visible = False
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.PrintControl1)
        Me.Form1_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Form1_Fill_Panel.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.Form1_Fill_Panel)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Ribbon = Me.RibbonControl1
        Me.StatusBar = Me.RibbonStatusBar1
        InitializeComponentMain()
        Me.ClientSize = New System.Drawing.Size(1280, 800)
        Me.Name = "frmMain"
        Me.Text = "Garrofen"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Builds the controls that frmMain.vb declares; that part of the form implements it.
    ''' </summary>
    Partial Private Sub InitializeComponentMain()
    End Sub

End Class
