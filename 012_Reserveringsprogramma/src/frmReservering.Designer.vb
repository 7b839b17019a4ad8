Partial Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReduceOperation1 = New DevExpress.XtraBars.Ribbon.ReduceOperation()
        Dim ReduceOperation2 = New DevExpress.XtraBars.Ribbon.ReduceOperation()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReservering))
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.btnOpslaan = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuw = New DevExpress.XtraBars.BarButtonItem()
        Me.bntAnnuleren = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnReservering = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuVerzenden = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.btnEmailen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfdrukken = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSnelAfdrukken = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOpslaanBijVerzenden = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfdrukvoorbeeld = New DevExpress.XtraBars.BarButtonItem()
        Me.btnFactuur = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBetalingToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuweKlant = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuweKosten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBevestiging = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAnnulering = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOpslaanSluiten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSluiten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBrieven = New DevExpress.XtraBars.BarSubItem()
        Me.btnNieuweOrder = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBlokkering = New DevExpress.XtraBars.BarButtonItem()
        Me.btnReizigerToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.chkIngechecked = New DevExpress.XtraBars.BarCheckItem()
        Me.btnNuvoposExport = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNuvoposImport = New DevExpress.XtraBars.BarButtonItem()
        Me.Dymo = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerwijderNuvopos = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBetalingen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnEenvoudigScherm = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSplitsen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnCatControl = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAccommodatiesToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnkoppelingen = New DevExpress.XtraBars.BarSubItem()
        Me.btnHotek = New DevExpress.XtraBars.BarButtonItem()
        Me.btnCreditCard = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrijzenSplitsen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAnnuleringHerberekenen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnHerberekenen = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.groupMail = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.pageAfdrukken = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.GroupActies = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.pagePlugins = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.FillPanel = New DevExpress.XtraEditors.PanelControl()
        Me.lblWarning = New DevExpress.XtraEditors.LabelControl()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAirbnbAccept = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuVerzenden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FillPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ApplicationButtonText = Nothing
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.RibbonControl1.SearchEditItem, Me.btnOpslaan, Me.btnNieuw, Me.bntAnnuleren, Me.btnVerwijderen, Me.btnReservering, Me.btnFactuur, Me.btnBetalingToevoegen, Me.btnNieuweKlant, Me.btnNieuweKosten, Me.btnBevestiging, Me.btnAnnulering, Me.btnEmailen, Me.btnAfdrukvoorbeeld, Me.btnAfdrukken, Me.btnOpslaanSluiten, Me.btnSluiten, Me.btnBrieven, Me.btnNieuweOrder, Me.btnBlokkering, Me.btnReizigerToevoegen, Me.BarButtonItem2, Me.chkIngechecked, Me.btnNuvoposExport, Me.btnNuvoposImport, Me.Dymo, Me.btnVerwijderNuvopos, Me.btnBetalingen, Me.btnSnelAfdrukken, Me.btnOpslaanBijVerzenden, Me.btnEenvoudigScherm, Me.btnSplitsen, Me.btnCatControl, Me.btnAccommodatiesToevoegen, Me.btnkoppelingen, Me.btnCreditCard, Me.btnHotek, Me.btnPrijzenSplitsen, Me.btnAnnuleringHerberekenen, Me.btnHerberekenen, Me.btnAirbnbAccept})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 58
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1582, 158)
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Caption = "&Opslaan"
        Me.btnOpslaan.Id = 0
        Me.btnOpslaan.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys))
        Me.btnOpslaan.Name = "btnOpslaan"
        Me.btnOpslaan.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnNieuw
        '
        Me.btnNieuw.Caption = "&Nieuw"
        Me.btnNieuw.Id = 1
        Me.btnNieuw.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys))
        Me.btnNieuw.Name = "btnNieuw"
        Me.btnNieuw.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'bntAnnuleren
        '
        Me.bntAnnuleren.Caption = "&Annuleren"
        Me.bntAnnuleren.Id = 2
        Me.bntAnnuleren.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.bntAnnuleren.Name = "bntAnnuleren"
        Me.bntAnnuleren.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.Caption = "&Verwijderen"
        Me.btnVerwijderen.Id = 3
        Me.btnVerwijderen.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys))
        Me.btnVerwijderen.Name = "btnVerwijderen"
        Me.btnVerwijderen.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnReservering
        '
        Me.btnReservering.ActAsDropDown = True
        Me.btnReservering.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnReservering.Caption = "Reservering"
        Me.btnReservering.DropDownControl = Me.mnuVerzenden
        Me.btnReservering.Id = 5
        Me.btnReservering.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys))
        Me.btnReservering.Name = "btnReservering"
        Me.btnReservering.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'mnuVerzenden
        '
        Me.mnuVerzenden.ItemLinks.Add(Me.btnEmailen)
        Me.mnuVerzenden.ItemLinks.Add(Me.btnAfdrukken)
        Me.mnuVerzenden.ItemLinks.Add(Me.btnSnelAfdrukken)
        Me.mnuVerzenden.ItemLinks.Add(Me.btnOpslaanBijVerzenden)
        Me.mnuVerzenden.ItemLinks.Add(Me.btnAfdrukvoorbeeld, True)
        Me.mnuVerzenden.Name = "mnuVerzenden"
        Me.mnuVerzenden.Ribbon = Me.RibbonControl1
        '
        'btnEmailen
        '
        Me.btnEmailen.Id = 15
        Me.btnEmailen.Name = "btnEmailen"
        '
        'btnAfdrukken
        '
        Me.btnAfdrukken.Id = 17
        Me.btnAfdrukken.Name = "btnAfdrukken"
        '
        'btnSnelAfdrukken
        '
        Me.btnSnelAfdrukken.Id = 43
        Me.btnSnelAfdrukken.Name = "btnSnelAfdrukken"
        '
        'btnOpslaanBijVerzenden
        '
        Me.btnOpslaanBijVerzenden.Id = 44
        Me.btnOpslaanBijVerzenden.Name = "btnOpslaanBijVerzenden"
        '
        'btnAfdrukvoorbeeld
        '
        Me.btnAfdrukvoorbeeld.Id = 16
        Me.btnAfdrukvoorbeeld.Name = "btnAfdrukvoorbeeld"
        '
        'btnFactuur
        '
        Me.btnFactuur.ActAsDropDown = True
        Me.btnFactuur.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnFactuur.Caption = "Factuur"
        Me.btnFactuur.DropDownControl = Me.mnuVerzenden
        Me.btnFactuur.Id = 6
        Me.btnFactuur.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys))
        Me.btnFactuur.Name = "btnFactuur"
        Me.btnFactuur.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnBetalingToevoegen
        '
        Me.btnBetalingToevoegen.Caption = "Betaling toevoegen"
        Me.btnBetalingToevoegen.Id = 8
        Me.btnBetalingToevoegen.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7)
        Me.btnBetalingToevoegen.Name = "btnBetalingToevoegen"
        Me.btnBetalingToevoegen.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnNieuweKlant
        '
        Me.btnNieuweKlant.Caption = "Nieuwe klant"
        Me.btnNieuweKlant.Id = 10
        Me.btnNieuweKlant.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys))
        Me.btnNieuweKlant.Name = "btnNieuweKlant"
        Me.btnNieuweKlant.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnNieuweKosten
        '
        Me.btnNieuweKosten.Caption = "Nieuwe kosten"
        Me.btnNieuweKosten.Id = 11
        Me.btnNieuweKosten.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys))
        Me.btnNieuweKosten.Name = "btnNieuweKosten"
        Me.btnNieuweKosten.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnBevestiging
        '
        Me.btnBevestiging.ActAsDropDown = True
        Me.btnBevestiging.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnBevestiging.Caption = "Bevestiging"
        Me.btnBevestiging.DropDownControl = Me.mnuVerzenden
        Me.btnBevestiging.Id = 12
        Me.btnBevestiging.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys))
        Me.btnBevestiging.Name = "btnBevestiging"
        Me.btnBevestiging.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnAnnulering
        '
        Me.btnAnnulering.ActAsDropDown = True
        Me.btnAnnulering.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnAnnulering.Caption = "Annulering"
        Me.btnAnnulering.DropDownControl = Me.mnuVerzenden
        Me.btnAnnulering.Id = 13
        Me.btnAnnulering.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys))
        Me.btnAnnulering.Name = "btnAnnulering"
        Me.btnAnnulering.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnOpslaanSluiten
        '
        Me.btnOpslaanSluiten.Caption = "Opslaan en Sluiten"
        Me.btnOpslaanSluiten.Id = 21
        Me.btnOpslaanSluiten.Name = "btnOpslaanSluiten"
        Me.btnOpslaanSluiten.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnSluiten
        '
        Me.btnSluiten.Caption = "Sluiten"
        Me.btnSluiten.Id = 22
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnBrieven
        '
        Me.btnBrieven.Caption = "&Brieven"
        Me.btnBrieven.Id = 23
        Me.btnBrieven.Name = "btnBrieven"
        Me.btnBrieven.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnNieuweOrder
        '
        Me.btnNieuweOrder.Caption = "Order toevoegen"
        Me.btnNieuweOrder.Id = 24
        Me.btnNieuweOrder.Name = "btnNieuweOrder"
        Me.btnNieuweOrder.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnBlokkering
        '
        Me.btnBlokkering.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnBlokkering.Caption = "Blokkering"
        Me.btnBlokkering.Id = 25
        Me.btnBlokkering.Name = "btnBlokkering"
        Me.btnBlokkering.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnReizigerToevoegen
        '
        Me.btnReizigerToevoegen.Caption = "Reizigers"
        Me.btnReizigerToevoegen.Id = 27
        Me.btnReizigerToevoegen.Name = "btnReizigerToevoegen"
        Me.btnReizigerToevoegen.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Kopiëren"
        Me.BarButtonItem2.Id = 28
        Me.BarButtonItem2.Name = "BarButtonItem2"
        Me.BarButtonItem2.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.BarButtonItem2.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'chkIngechecked
        '
        Me.chkIngechecked.Caption = "Ingechecked"
        Me.chkIngechecked.Id = 30
        Me.chkIngechecked.Name = "chkIngechecked"
        '
        'btnNuvoposExport
        '
        Me.btnNuvoposExport.Caption = "Plaatsen"
        Me.btnNuvoposExport.Id = 36
        Me.btnNuvoposExport.Name = "btnNuvoposExport"
        Me.btnNuvoposExport.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnNuvoposImport
        '
        Me.btnNuvoposImport.Caption = "Importeer bonnen"
        Me.btnNuvoposImport.Id = 39
        Me.btnNuvoposImport.Name = "btnNuvoposImport"
        '
        'Dymo
        '
        Me.Dymo.Caption = "Dymo"
        Me.Dymo.Id = 40
        Me.Dymo.Name = "Dymo"
        Me.Dymo.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnVerwijderNuvopos
        '
        Me.btnVerwijderNuvopos.Caption = "Sluiten"
        Me.btnVerwijderNuvopos.Id = 41
        Me.btnVerwijderNuvopos.Name = "btnVerwijderNuvopos"
        Me.btnVerwijderNuvopos.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.btnVerwijderNuvopos.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnBetalingen
        '
        Me.btnBetalingen.Caption = "Importeer betalingen"
        Me.btnBetalingen.Id = 42
        Me.btnBetalingen.Name = "btnBetalingen"
        '
        'btnEenvoudigScherm
        '
        Me.btnEenvoudigScherm.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnEenvoudigScherm.Caption = "Eenvoudig scherm"
        Me.btnEenvoudigScherm.Id = 45
        Me.btnEenvoudigScherm.Name = "btnEenvoudigScherm"
        Me.btnEenvoudigScherm.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnSplitsen
        '
        Me.btnSplitsen.Caption = "Kosten splitsen"
        Me.btnSplitsen.Id = 46
        Me.btnSplitsen.Name = "btnSplitsen"
        Me.btnSplitsen.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnCatControl
        '
        Me.btnCatControl.Caption = "CAT"
        Me.btnCatControl.Id = 47
        Me.btnCatControl.Name = "btnCatControl"
        Me.btnCatControl.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnAccommodatiesToevoegen
        '
        Me.btnAccommodatiesToevoegen.Caption = "Accommodaties toevoegen"
        Me.btnAccommodatiesToevoegen.Id = 48
        Me.btnAccommodatiesToevoegen.Name = "btnAccommodatiesToevoegen"
        '
        'btnkoppelingen
        '
        Me.btnkoppelingen.Caption = "Koppelingen"
        Me.btnkoppelingen.Id = 50
        Me.btnkoppelingen.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.Dymo), New DevExpress.XtraBars.LinkPersistInfo(Me.btnCatControl), New DevExpress.XtraBars.LinkPersistInfo(Me.btnHotek)})
        Me.btnkoppelingen.Name = "btnkoppelingen"
        Me.btnkoppelingen.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) _
            Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnHotek
        '
        Me.btnHotek.Caption = "Hotek"
        Me.btnHotek.Id = 52
        Me.btnHotek.Name = "btnHotek"
        '
        'btnCreditCard
        '
        Me.btnCreditCard.Caption = "Creditcard"
        Me.btnCreditCard.Id = 51
        Me.btnCreditCard.Name = "btnCreditCard"
        '
        'btnPrijzenSplitsen
        '
        Me.btnPrijzenSplitsen.Caption = "Accommodatieprijzen splitsen"
        Me.btnPrijzenSplitsen.Id = 53
        Me.btnPrijzenSplitsen.Name = "btnPrijzenSplitsen"
        '
        'btnAnnuleringHerberekenen
        '
        Me.btnAnnuleringHerberekenen.Caption = "Annulering herberekenen"
        Me.btnAnnuleringHerberekenen.Id = 54
        Me.btnAnnuleringHerberekenen.Name = "btnAnnuleringHerberekenen"
        '
        'btnHerberekenen
        '
        Me.btnHerberekenen.Caption = "Herberekenen"
        Me.btnHerberekenen.Id = 55
        Me.btnHerberekenen.Name = "btnHerberekenen"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.groupMail, Me.pageAfdrukken, Me.GroupActies, Me.pagePlugins})
        Me.RibbonPage1.Name = "RibbonPage1"
        ReduceOperation1.Behavior = DevExpress.XtraBars.Ribbon.ReduceOperationBehavior.[Single]
        ReduceOperation1.GroupName = "GroupActies"
        ReduceOperation1.ItemLinkIndex = 0
        ReduceOperation1.ItemLinksCount = 20
        ReduceOperation1.Operation = DevExpress.XtraBars.Ribbon.ReduceOperationType.ButtonGroups
        ReduceOperation2.Behavior = DevExpress.XtraBars.Ribbon.ReduceOperationBehavior.[Single]
        ReduceOperation2.GroupName = "GroupActies"
        ReduceOperation2.ItemLinkIndex = 0
        ReduceOperation2.ItemLinksCount = 20
        ReduceOperation2.Operation = DevExpress.XtraBars.Ribbon.ReduceOperationType.Gallery
        Me.RibbonPage1.ReduceOperations.Add(ReduceOperation1)
        Me.RibbonPage1.ReduceOperations.Add(ReduceOperation2)
        Me.RibbonPage1.Text = "Onderhoud"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnNieuw)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnOpslaan)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnOpslaanSluiten)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItem2)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bntAnnuleren)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnVerwijderen)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnBlokkering)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnSluiten, True)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.State = DevExpress.XtraBars.Ribbon.RibbonPageGroupState.Expanded
        Me.RibbonPageGroup1.Text = "Onderhoud"
        '
        'groupMail
        '
        Me.groupMail.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.groupMail.ItemLinks.Add(Me.btnReservering)
        Me.groupMail.ItemLinks.Add(Me.btnBevestiging)
        Me.groupMail.ItemLinks.Add(Me.btnFactuur)
        Me.groupMail.ItemLinks.Add(Me.btnAnnulering)
        Me.groupMail.ItemLinks.Add(Me.btnAnnuleringHerberekenen)
        Me.groupMail.Name = "groupMail"
        Me.groupMail.State = DevExpress.XtraBars.Ribbon.RibbonPageGroupState.Expanded
        Me.groupMail.Text = "Verzenden"
        '
        'pageAfdrukken
        '
        Me.pageAfdrukken.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.pageAfdrukken.ItemLinks.Add(Me.btnBrieven)
        Me.pageAfdrukken.Name = "pageAfdrukken"
        Me.pageAfdrukken.Text = "Brieven"
        '
        'GroupActies
        '
        Me.GroupActies.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.GroupActies.ItemLinks.Add(Me.chkIngechecked)
        Me.GroupActies.ItemLinks.Add(Me.btnAirbnbAccept)
        Me.GroupActies.ItemLinks.Add(Me.btnkoppelingen)
        Me.GroupActies.ItemLinks.Add(Me.btnAccommodatiesToevoegen, True)
        Me.GroupActies.ItemLinks.Add(Me.btnReizigerToevoegen)
        Me.GroupActies.ItemLinks.Add(Me.btnBetalingToevoegen)
        Me.GroupActies.ItemLinks.Add(Me.btnCreditCard)
        Me.GroupActies.ItemLinks.Add(Me.btnNieuweOrder)
        Me.GroupActies.ItemLinks.Add(Me.btnSplitsen)
        Me.GroupActies.ItemLinks.Add(Me.btnNieuweKlant)
        Me.GroupActies.ItemLinks.Add(Me.btnNieuweKosten)
        Me.GroupActies.ItemLinks.Add(Me.btnPrijzenSplitsen)
        Me.GroupActies.ItemLinks.Add(Me.btnHerberekenen)
        Me.GroupActies.ItemLinks.Add(Me.btnEenvoudigScherm)
        Me.GroupActies.Name = "GroupActies"
        Me.GroupActies.Text = "Acties"
        '
        'pagePlugins
        '
        Me.pagePlugins.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.pagePlugins.Name = "pagePlugins"
        Me.pagePlugins.Text = "Extra"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 693)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1582, 24)
        '
        'FillPanel
        '
        Me.FillPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FillPanel.Location = New System.Drawing.Point(0, 193)
        Me.FillPanel.Name = "FillPanel"
        Me.FillPanel.Size = New System.Drawing.Size(1582, 500)
        Me.FillPanel.TabIndex = 2
        '
        'lblWarning
        '
        Me.lblWarning.Appearance.BackColor = System.Drawing.Color.White
        Me.lblWarning.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblWarning.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.Appearance.Options.UseBackColor = True
        Me.lblWarning.Appearance.Options.UseFont = True
        Me.lblWarning.Appearance.Options.UseForeColor = True
        Me.lblWarning.Appearance.Options.UseImage = True
        Me.lblWarning.Appearance.Options.UseImageAlign = True
        Me.lblWarning.Appearance.Options.UseTextOptions = True
        Me.lblWarning.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblWarning.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lblWarning.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblWarning.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblWarning.Location = New System.Drawing.Point(0, 158)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(1582, 35)
        Me.lblWarning.TabIndex = 0
        Me.lblWarning.Text = "Ingevoerde btw-percentages wijken af van de berekende percentages. Waarschijnlijk " &
    "is het btw-tarief aangepast. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Klik hier om het nieuwe tarief toe te passe" &
    "n."
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Importeer uit Nuvopos"
        Me.BarButtonItem3.Id = 39
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Importeer uit Nuvopos"
        Me.BarButtonItem4.Id = 39
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "BarButtonItem5"
        Me.BarButtonItem5.Id = 49
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'btnAirbnbAccept
        '
        Me.btnAirbnbAccept.Caption = "Airbnb accept/decline"
        Me.btnAirbnbAccept.Id = 56
        Me.btnAirbnbAccept.Name = "btnAirbnbAccept"
        '
        'frmReservering
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1582, 717)
        Me.Controls.Add(Me.FillPanel)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("frmReservering.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmReservering"
        Me.Ribbon = Me.RibbonControl1
        Me.StatusBar = Me.RibbonStatusBar1
        Me.Text = "BaseForm"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuVerzenden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FillPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
