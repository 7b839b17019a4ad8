' Declares the controls and state of the main ribbon form and builds part of its ribbon,
' navigation bar and right-hand panel. The class implements two IObserver interfaces and
' IReportProgress: one observer receives a list of Accommodatie with ViewUpdateArgs, the other a
' list of ReserveringGroep with ReserveringGroepViewUpdateArgs. InitializeComponentMain first
' constructs every control declared here and registers the bar items and repository editors with
' RibbonControl1. It then links those controls into pages, groups, menus and panels. It calls
' members on RibbonControl1, RibbonPage1, pgBestand, RibbonPageGroup4, mnuNieuw, NavBarControl1,
' grpAnalyse and SplitContainerControl1 directly, so those objects must already be constructed
' when it runs.
Imports System.Drawing.Design
Imports System.Net.Http
Imports System.Threading
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Mutations.CreateMutations
Imports Garrofen.Business.Mutations.Models
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Booking
Imports Garrofen.Dto.Channex.CalendarRestrictions
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Data
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Tutorials
Imports DevExpress.Utils.Controls
Imports DevExpress.Utils.Frames
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraBars.Docking2010.Views.Customization
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.LookAndFeel.Helpers
Imports KellermanSoftware.CompareNetObjects

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress


    ''' <summary>
    ''' The TreeListNode fields below hold node references from a DevExpress tree list.
    ''' InitializeComponentMain does not set any of them, so each stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Private accommodatieAangifteCBSNode As TreeListNode

    Private bezettingsOverzichtNode As TreeListNode
    Private boekingstandNode As TreeListNode
    Private huurstandNode As TreeListNode
    Private pickupNode As TreeListNode
    Private targetspertypeNode As TreeListNode
    Private omzetVerloopNode As TreeListNode
    Private omzetVerloopExtraNode As TreeListNode
    Private omzetOverzichtNode As TreeListNode
    Private accommodatieBezettinggraadNode As TreeListNode
    Private schoonmaakLijstHotelnode As TreeListNode
    Private accommodatieNode As TreeListNode
    Private kenmerkenNode As TreeListNode
    Private objectenNode As TreeListNode
    Private objectenkenmerkenNode As TreeListNode
    Private taaklijstNode As TreeListNode
    Private accommodatieSchoonmaaklijstAankomstNode As TreeListNode
    Private accommodatieSchoonmaaklijstVertrekNode As TreeListNode
    Private accommodatieSchoonmaaklijstNode As TreeListNode
    Private accommodatieToeristenbelastingnode As TreeListNode
    Private accommodatieToeristenbelastingUitgebreidnode As TreeListNode
    Private accommodatieWissellijstNode As TreeListNode
    Private accommodatieWissellijstVanTotNode As TreeListNode
    Private actieNode As TreeListNode
    Private taakNode As TreeListNode
    Private arrangementNode As TreeListNode
    Private reviewNode As TreeListNode
    Private rateplanNode As TreeListNode
    Private vakantieNode As TreeListNode
    Private touroperatorNode As TreeListNode
    Private betaalwijzeNode As TreeListNode
    Private OpmaakDocumentenNode As TreeListNode
    Private BrievenEnMailings As TreeListNode
    Private betalingenAlleNode As TreeListNode
    Private betalingenPerdagNode As TreeListNode
    Private betalingenExportNode As TreeListNode
    Private betalingenNode As TreeListNode
    Private eigenarenAdressenlijstNode As TreeListNode
    Private eigenarenEigenGebruikNode As TreeListNode
    Private eigenarenEindafrekeningenNode As TreeListNode
    Private eigenarenNode As TreeListNode
    Private eigenarenOmzetNode As TreeListNode
    Private extraKostenNode As TreeListNode
    Private gebruikerNode As TreeListNode
    Private prijsNode As TreeListNode
    Private klantenAankomstlijstNode As TreeListNode
    Private klantenAanwezigheidslijstNode As TreeListNode
    Private klantenAdressenlijstNode As TreeListNode
    Private klantenNode As TreeListNode
    Private klantenVertreklijstNode As TreeListNode
    ''' <summary>
    ''' Unlike the fields around it, this is an Integer rather than a TreeListNode, so it starts at
    ''' 0 instead of Nothing.
    ''' </summary>
    Private planbordNode As Integer
    Private rapportaAccommodatieNode As TreeListNode
    Private kostenNode As TreeListNode
    Private takenNode As TreeListNode

    Private aankomstKostenLijst As TreeListNode
    Private vertrekKostenLijst As TreeListNode
    Private voorraadKostenLijst As TreeListNode

    Private uitstaandeKostenLijst As TreeListNode

    Private uitstaandeKostenLijstV2 As TreeListNode

    Private rapportEigenarenNode As TreeListNode
    Private rapportKlantenNode As TreeListNode

    Private reserveringenAlleNode As TreeListNode
    Private reserveringenFacturenAlleNode As TreeListNode
    Private reserveringenFacturenGefactureerdeKostenNode As TreeListNode
    Private reserveringenFacturenGefactureerdeKostenPerGroupNode As TreeListNode
    Private reserveringenGeboektUitKassaNode As TreeListNode
    Private reserveringenFacturenNode As TreeListNode
    Private reserveringenFacturenOpenstaandNode As TreeListNode
    Private reserveringenFacturenVervallenNode As TreeListNode
    Private reserveringennietGefactureerdNode As TreeListNode
    Private reserveringenNode As TreeListNode
    Private reserveringenOpenstaandMetAanbetalingNode As TreeListNode
    Private reserveringenOpenstaandNode As TreeListNode
    Private reserveringenVervallenAanbetalingenNode As TreeListNode
    Private reserveringenVervallenRestbetalingenNode As TreeListNode
    Private reserveringenZonderAanbetalingenNode As TreeListNode

    ''' <summary>
    ''' InitializeComponentMain creates the three analysis controls below, docks each with Fill in
    ''' Panel2 of SplitContainerControl1 and hides it. All three fill the same panel, so the Visible
    ''' flags decide which one is shown. WithEvents lets their events be handled with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents UrsReserveringenMining1 As ursReserveringenMining
    Friend WithEvents UrsKostenMining1 As ursKostenMining
    Friend WithEvents UrsAccommodatieMining1 As ursAccommodatieMining

    ''' <summary>
    ''' InitializeComponentMain does not create this control, so it is Nothing until assigned.
    ''' </summary>
    Private varReserveringenAccommodaties As usrReserveringenAccommodaties

    ''' <summary>
    ''' Both controller fields share the ReserveringGroepBeheerController type and are kept as
    ''' separate instances. Neither is created in InitializeComponentMain.
    ''' </summary>
    Private varReserveringGroepBeheerController As ReserveringGroepBeheerController
    Private varReserveringGroepObjectenBeheerController As ReserveringGroepBeheerController


    ''' <summary>
    ''' Like the other Boolean flags below, this one starts as False.
    ''' </summary>
    Private varInitialising As Boolean

    Private _refreshToken As String

    Private _shouldCloseAfterInit As Boolean

    Private varCloseApp As Boolean

    ''' <summary>
    ''' Because this flag is Shared, one value serves every frmMain instance, and other classes can
    ''' read it without a reference to the form.
    ''' </summary>
    Public Shared IsFormClosing As Boolean

    Private LastNode As DevExpress.XtraTreeList.Nodes.TreeListNode

    Private varCloseLicentie As Boolean

    Private SavedFocused As TreeListNode
    Private NeedRestoreFocused As Boolean

    ''' <summary>
    ''' This field can hold a System.Diagnostics.Process object and is Nothing until one is
    ''' assigned.
    ''' </summary>
    Private _snelstartproces As Process

    Private _reserveringenDownloaden As Boolean

    Private _rapportController As Controllers.AnalyseBeheerController

    Private InCheckChanged As Boolean

    Private varInBijwerkenNuvopos As Boolean

    Private _channelmanager As String

    ''' <summary>
    ''' Starts at 0 like any Integer field.
    ''' </summary>
    Private _RefreshConnectionCounter As Integer
    Private lastchars As String

    Private _favoriteToRemove As DevExpress.XtraNavBar.NavBarItemLink

    ''' <summary>
    ''' InitializeComponentMain creates this container first because the two popup menus are
    ''' constructed with it, which adds them to the container and ties their disposal to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The thirty print preview items are registered with RibbonControl1 and then split five per
    ''' group across PrintPreviewRibbonPageGroup2 to PrintPreviewRibbonPageGroup7: for example,
    ''' group 2 gets items 18 to 22 and group 7 gets items 43 to 47.
    ''' </summary>
    Friend WithEvents PrintPreviewBarItem18 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem19 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem20 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem21 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem22 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem23 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem24 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem25 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem26 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem27 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem28 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem29 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem30 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem31 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem32 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem33 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem34 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem35 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem36 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem37 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem38 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem39 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem40 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem41 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem42 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem43 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem44 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem45 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem46 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents PrintPreviewBarItem47 As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    ''' <summary>
    ''' This page is added only to catAfdrukken, so it shows only while that category is visible.
    ''' </summary>
    Friend WithEvents PrintPreviewRibbonPage1 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage
    Friend WithEvents PrintPreviewRibbonPageGroup2 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup3 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup4 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup5 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup6 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup7 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    ''' <summary>
    ''' InitializeComponentMain sets this category's Visible to False, so the print preview page
    ''' starts hidden.
    ''' </summary>
    Friend WithEvents catAfdrukken As DevExpress.XtraBars.Ribbon.RibbonPageCategory
    ''' <summary>
    ''' This group is placed second on RibbonPage1. It holds nine buttons, from btnEindafrekening to
    ''' btnspecialetekens, in the order they are linked.
    ''' </summary>
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnEindafrekening As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBrieven As DevExpress.XtraBars.BarSubItem
    ''' <summary>
    ''' This group is added to RibbonPage1 but gets no item links in InitializeComponentMain.
    ''' </summary>
    Friend WithEvents grpPlugins As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' This button and the other three "new" items are linked into mnuNieuw rather than into a
    ''' ribbon group.
    ''' </summary>
    Friend WithEvents btnNieuweActie As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Constructed with the components container, with its Ribbon set to RibbonControl1.
    ''' InitializeComponentMain links no items into it.
    ''' </summary>
    Friend WithEvents PopupMenu2 As DevExpress.XtraBars.PopupMenu
    ''' <summary>
    ''' BarButtonItem25 and BarButtonItem26 are the first two links of RibbonPageGroup3, followed by
    ''' BarButtonItem7 and BarButtonItem14.
    ''' </summary>
    Friend WithEvents BarButtonItem25 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem26 As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' On pgInstellingen this group comes after RibbonPageGroup5.
    ''' </summary>
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' This edit item uses RepositoryItemDateEdit1 as its editor. The date editor is added to
    ''' RibbonControl1.RepositoryItems before it is assigned to Edit, and the item is then linked
    ''' into RibbonPageGroup4.
    ''' </summary>
    Friend WithEvents cmbToonReserveringenVanaf As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents btnMailing As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnIndelingOptimaliseren As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' This is the first group on RibbonPage1. It links btnIndelingOptimaliseren,
    ''' btnLinkedAccommodationsCheck and btnSetMaxstays, in that order.
    ''' </summary>
    Friend WithEvents grpReserveringActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnNieuweGebruiker As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Pages.Add appends this page after the ribbon's existing pages. Its groups are
    ''' RibbonPageGroup5, then RibbonPageGroup3.
    ''' </summary>
    Friend WithEvents pgInstellingen As DevExpress.XtraBars.Ribbon.RibbonPage
    ''' <summary>
    ''' Unlike the popup menus, this manager is constructed without the components container.
    ''' </summary>
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager

    ''' <summary>
    ''' The item is added to NavBarControl1.Items before being linked into grpAnalyse, so the link
    ''' refers to an item the nav bar already owns.
    ''' </summary>
    Friend WithEvents kostendagrapportageItem As DevExpress.XtraNavBar.NavBarItem
    ''' <summary>
    ''' Linked into RibbonPageGroup7 on pgBestand, together with btnParkBeheer and
    ''' chkIngelogdBlijven.
    ''' </summary>
    Friend WithEvents btnDatabaseRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNewRateplan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuweReview As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnWebhotelier As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem34 As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' This search lookup editor is registered in RibbonControl1.RepositoryItems together with
    ''' RepositoryItemDateEdit1.
    ''' </summary>
    Friend WithEvents RepositoryItemSearchLookUpEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit
    Friend WithEvents RepositoryItemSearchLookUpEdit2View As DevExpress.XtraGrid.Views.Grid.GridView
    ''' <summary>
    ''' As a BarCheckItem, this item keeps a checked state that toggles on each click instead of
    ''' only raising a click.
    ''' </summary>
    Friend WithEvents chkIngelogdBlijven As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnLinkedAccommodationsCheck As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btwnBtwHerberekenen As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' This is the last group on RibbonPage1. It links seven buttons, starting with btnGarrofenWeb
    ''' and ending with btnWebhotelier.
    ''' </summary>
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnspecialetekens As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem36 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem35 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnChannelCorrections As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAvsExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSetMaxstays As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLaatsteVersie As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSepa As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem37 As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' InitializeComponentMain sets the name of this group and appends it to NavBarControl1.Groups,
    ''' but gives it no items.
    ''' </summary>
    Friend WithEvents grpFavorieten As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents btnAddToFavorites As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' This menu holds four items in a fixed order: add, remove, move up and move down. It is
    ''' constructed with the components container, and its Ribbon is set to RibbonControl1.
    ''' </summary>
    Friend WithEvents PopupMenuFavorites As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem38 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bnRemoveFromFavorites As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnFavUp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnFavDown As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAirbnb As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnProvisiesHerberekenen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem39 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnParkBeheer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnChangelog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnGarrofenWeb As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' This group goes on pgBestand rather than RibbonPage1.
    ''' </summary>
    Friend WithEvents RibbonPageGroup7 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' This button is the second link in RibbonPageGroup1, after btnGarrofenWeb.
    ''' </summary>
    Friend WithEvents btnGarrofenBerichten As DevExpress.XtraBars.BarButtonItem

    ''' <summary>
    ''' Creates and places the controls declared in this file: the print preview page (in the
    ''' Afdrukken category), the Instellingen page, the action, plug-in and link groups, the
    ''' favourites group and menu, and the three analysis screens in the right panel.
    ''' </summary>
    Private Sub InitializeComponentMain()
        Me.components = New System.ComponentModel.Container()
        Me.UrsReserveringenMining1 = New ursReserveringenMining()
        Me.UrsKostenMining1 = New ursKostenMining()
        Me.UrsAccommodatieMining1 = New ursAccommodatieMining()
        Me.PrintPreviewBarItem18 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem19 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem20 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem21 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem22 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem23 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem24 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem25 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem26 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem27 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem28 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem29 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem30 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem31 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem32 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem33 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem34 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem35 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem36 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem37 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem38 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem39 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem40 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem41 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem42 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem43 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem44 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem45 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem46 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewBarItem47 = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.PrintPreviewRibbonPage1 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage()
        Me.PrintPreviewRibbonPageGroup2 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
        Me.PrintPreviewRibbonPageGroup3 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
        Me.PrintPreviewRibbonPageGroup4 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
        Me.PrintPreviewRibbonPageGroup5 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
        Me.PrintPreviewRibbonPageGroup6 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
        Me.PrintPreviewRibbonPageGroup7 = New DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup()
        Me.catAfdrukken = New DevExpress.XtraBars.Ribbon.RibbonPageCategory()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnEindafrekening = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBrieven = New DevExpress.XtraBars.BarSubItem()
        Me.grpPlugins = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnNieuweActie = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenu2 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarButtonItem25 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem26 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.cmbToonReserveringenVanaf = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.btnMailing = New DevExpress.XtraBars.BarButtonItem()
        Me.btnIndelingOptimaliseren = New DevExpress.XtraBars.BarButtonItem()
        Me.grpReserveringActies = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnNieuweGebruiker = New DevExpress.XtraBars.BarButtonItem()
        Me.pgInstellingen = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.kostendagrapportageItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.btnDatabaseRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNewRateplan = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuweReview = New DevExpress.XtraBars.BarButtonItem()
        Me.btnWebhotelier = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem34 = New DevExpress.XtraBars.BarButtonItem()
        Me.RepositoryItemSearchLookUpEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit()
        Me.RepositoryItemSearchLookUpEdit2View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.chkIngelogdBlijven = New DevExpress.XtraBars.BarCheckItem()
        Me.btnLinkedAccommodationsCheck = New DevExpress.XtraBars.BarButtonItem()
        Me.btwnBtwHerberekenen = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnspecialetekens = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem36 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem35 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnChannelCorrections = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAvsExport = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSetMaxstays = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLaatsteVersie = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSepa = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem37 = New DevExpress.XtraBars.BarButtonItem()
        Me.grpFavorieten = New DevExpress.XtraNavBar.NavBarGroup()
        Me.btnAddToFavorites = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuFavorites = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarButtonItem38 = New DevExpress.XtraBars.BarButtonItem()
        Me.bnRemoveFromFavorites = New DevExpress.XtraBars.BarButtonItem()
        Me.btnFavUp = New DevExpress.XtraBars.BarButtonItem()
        Me.btnFavDown = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAirbnb = New DevExpress.XtraBars.BarButtonItem()
        Me.btnProvisiesHerberekenen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem39 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnParkBeheer = New DevExpress.XtraBars.BarButtonItem()
        Me.btnChangelog = New DevExpress.XtraBars.BarButtonItem()
        Me.btnGarrofenWeb = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnGarrofenBerichten = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.PrintPreviewBarItem18, Me.PrintPreviewBarItem19, Me.PrintPreviewBarItem20, Me.PrintPreviewBarItem21, Me.PrintPreviewBarItem22, Me.PrintPreviewBarItem23, Me.PrintPreviewBarItem24, Me.PrintPreviewBarItem25, Me.PrintPreviewBarItem26, Me.PrintPreviewBarItem27, Me.PrintPreviewBarItem28, Me.PrintPreviewBarItem29, Me.PrintPreviewBarItem30, Me.PrintPreviewBarItem31, Me.PrintPreviewBarItem32, Me.PrintPreviewBarItem33, Me.PrintPreviewBarItem34, Me.PrintPreviewBarItem35, Me.PrintPreviewBarItem36, Me.PrintPreviewBarItem37, Me.PrintPreviewBarItem38, Me.PrintPreviewBarItem39, Me.PrintPreviewBarItem40, Me.PrintPreviewBarItem41, Me.PrintPreviewBarItem42, Me.PrintPreviewBarItem43, Me.PrintPreviewBarItem44, Me.PrintPreviewBarItem45, Me.PrintPreviewBarItem46, Me.PrintPreviewBarItem47, Me.btnEindafrekening, Me.btnBrieven, Me.btnNieuweActie, Me.BarButtonItem25, Me.BarButtonItem26, Me.cmbToonReserveringenVanaf, Me.btnMailing, Me.btnIndelingOptimaliseren, Me.btnNieuweGebruiker, Me.btnDatabaseRefresh, Me.btnNewRateplan, Me.btnNieuweReview, Me.btnWebhotelier, Me.BarButtonItem34, Me.chkIngelogdBlijven, Me.btnLinkedAccommodationsCheck, Me.btwnBtwHerberekenen, Me.btnspecialetekens, Me.BarButtonItem36, Me.BarButtonItem35, Me.btnChannelCorrections, Me.btnAvsExport, Me.btnSetMaxstays, Me.btnLaatsteVersie, Me.btnSepa, Me.BarButtonItem37, Me.btnAddToFavorites, Me.BarButtonItem38, Me.bnRemoveFromFavorites, Me.btnFavUp, Me.btnFavDown, Me.btnAirbnb, Me.btnProvisiesHerberekenen, Me.BarButtonItem39, Me.btnParkBeheer, Me.btnChangelog, Me.btnGarrofenWeb, Me.btnGarrofenBerichten})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemDateEdit1, Me.RepositoryItemSearchLookUpEdit2})
        Me.cmbToonReserveringenVanaf.Edit = Me.RepositoryItemDateEdit1
        Me.RibbonControl1.PageCategories.Add(Me.catAfdrukken)
        Me.catAfdrukken.Pages.Add(Me.PrintPreviewRibbonPage1)
        Me.catAfdrukken.Visible = False
        Me.PrintPreviewRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.PrintPreviewRibbonPageGroup2, Me.PrintPreviewRibbonPageGroup3, Me.PrintPreviewRibbonPageGroup4, Me.PrintPreviewRibbonPageGroup5, Me.PrintPreviewRibbonPageGroup6, Me.PrintPreviewRibbonPageGroup7})
        Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem18)
        Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem19)
        Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem20)
        Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem21)
        Me.PrintPreviewRibbonPageGroup2.ItemLinks.Add(Me.PrintPreviewBarItem22)
        Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem23)
        Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem24)
        Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem25)
        Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem26)
        Me.PrintPreviewRibbonPageGroup3.ItemLinks.Add(Me.PrintPreviewBarItem27)
        Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem28)
        Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem29)
        Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem30)
        Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem31)
        Me.PrintPreviewRibbonPageGroup4.ItemLinks.Add(Me.PrintPreviewBarItem32)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem33)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem34)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem35)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem36)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem37)
        Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem38)
        Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem39)
        Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem40)
        Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem41)
        Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem42)
        Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem43)
        Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem44)
        Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem45)
        Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem46)
        Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem47)
        Me.RibbonControl1.Pages.Add(Me.pgInstellingen)
        Me.pgInstellingen.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup5, Me.RibbonPageGroup3})
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.grpReserveringActies, Me.RibbonPageGroup2, Me.grpPlugins, Me.RibbonPageGroup1})
        Me.pgBestand.Groups.Add(Me.RibbonPageGroup7)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarButtonItem25)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarButtonItem26)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarButtonItem7)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarButtonItem14)
        Me.grpReserveringActies.ItemLinks.Add(Me.btnIndelingOptimaliseren)
        Me.grpReserveringActies.ItemLinks.Add(Me.btnLinkedAccommodationsCheck)
        Me.grpReserveringActies.ItemLinks.Add(Me.btnSetMaxstays)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnEindafrekening)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnMailing)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnBrieven)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnSepa)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnAvsExport)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btwnBtwHerberekenen)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnProvisiesHerberekenen)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnChannelCorrections)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnspecialetekens)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnGarrofenWeb)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnGarrofenBerichten)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnChangelog)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnLaatsteVersie)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItem36)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnAirbnb)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnWebhotelier)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.btnDatabaseRefresh)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.btnParkBeheer)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.chkIngelogdBlijven)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.cmbToonReserveringenVanaf)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuweActie)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuweGebruiker)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNewRateplan)
        Me.mnuNieuw.ItemLinks.Add(Me.btnNieuweReview)
        Me.PopupMenuFavorites.ItemLinks.Add(Me.btnAddToFavorites)
        Me.PopupMenuFavorites.ItemLinks.Add(Me.bnRemoveFromFavorites)
        Me.PopupMenuFavorites.ItemLinks.Add(Me.btnFavUp)
        Me.PopupMenuFavorites.ItemLinks.Add(Me.btnFavDown)
        Me.PopupMenuFavorites.Ribbon = Me.RibbonControl1
        Me.PopupMenu2.Ribbon = Me.RibbonControl1
        Me.grpFavorieten.Name = "grpFavorieten"
        Me.NavBarControl1.Groups.Add(Me.grpFavorieten)
        Me.NavBarControl1.Items.Add(Me.kostendagrapportageItem)
        Me.grpAnalyse.ItemLinks.Add(Me.kostendagrapportageItem)
        Me.UrsReserveringenMining1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UrsReserveringenMining1.Visible = False
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.UrsReserveringenMining1)
        Me.UrsKostenMining1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UrsKostenMining1.Visible = False
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.UrsKostenMining1)
        Me.UrsAccommodatieMining1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UrsAccommodatieMining1.Visible = False
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.UrsAccommodatieMining1)
    End Sub

End Class
