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
    ''' Each node field refers to a node of one of the navigation trees and stays Nothing until
    ''' assigned, so any code that reads one before the trees are filled gets Nothing.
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
    ''' Unlike the node fields around it, this one is an Integer, so it defaults to 0 rather than
    ''' Nothing.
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

    Friend WithEvents UrsReserveringenMining1 As ursReserveringenMining
    Friend WithEvents UrsKostenMining1 As ursKostenMining
    Friend WithEvents UrsAccommodatieMining1 As ursAccommodatieMining

    ''' <summary>
    ''' Not WithEvents, so its events cannot be caught with Handles. They need AddHandler, with a
    ''' matching RemoveHandler when the instance is replaced.
    ''' </summary>
    Private varReserveringenAccommodaties As usrReserveringenAccommodaties

    ''' <summary>
    ''' Two fields of the same controller type. Each is its own reference, so state kept in one is
    ''' not seen through the other.
    ''' </summary>
    Private varReserveringGroepBeheerController As ReserveringGroepBeheerController
    Private varReserveringGroepObjectenBeheerController As ReserveringGroepBeheerController


    ''' <summary>
    ''' Boolean fields start as False until set.
    ''' </summary>
    Private varInitialising As Boolean

    ''' <summary>
    ''' Starts as Nothing, not an empty string. A check for "" alone does not cover the unset state.
    ''' </summary>
    Private _refreshToken As String

    Private _shouldCloseAfterInit As Boolean

    Private varCloseApp As Boolean

    ''' <summary>
    ''' Shared, so there is one value for the whole process and all frmMain instances. Any class can
    ''' read it without a form reference.
    ''' </summary>
    Public Shared IsFormClosing As Boolean

    Private LastNode As DevExpress.XtraTreeList.Nodes.TreeListNode

    Private varCloseLicentie As Boolean

    Private SavedFocused As TreeListNode
    Private NeedRestoreFocused As Boolean

    Private _snelstartproces As Process

    Private _reserveringenDownloaden As Boolean

    Private _rapportController As Controllers.AnalyseBeheerController

    Private InCheckChanged As Boolean

    Private varInBijwerkenNuvopos As Boolean

    ''' <summary>
    ''' Starts as Nothing, not an empty string.
    ''' </summary>
    Private _channelmanager As String

    Private _RefreshConnectionCounter As Integer
    ''' <summary>
    ''' Starts as Nothing until first assigned.
    ''' </summary>
    Private lastchars As String

    Private _favoriteToRemove As DevExpress.XtraNavBar.NavBarItemLink

    ''' <summary>
    ''' Holds the non-visual components created with the form. A Container disposes every component
    ''' added to it when the container itself is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents PrintPreviewRibbonPage1 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage
    Friend WithEvents PrintPreviewRibbonPageGroup2 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup3 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup4 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup5 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup6 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup7 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents catAfdrukken As DevExpress.XtraBars.Ribbon.RibbonPageCategory
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnEindafrekening As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBrieven As DevExpress.XtraBars.BarSubItem
    Friend WithEvents grpPlugins As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnNieuweActie As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu2 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem25 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem26 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' A bar edit item keeps its value in EditValue. The repository item it uses only describes the
    ''' editor, so read the value from the bar item.
    ''' </summary>
    Friend WithEvents cmbToonReserveringenVanaf As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents btnMailing As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnIndelingOptimaliseren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grpReserveringActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnNieuweGebruiker As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pgInstellingen As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager

    Friend WithEvents kostendagrapportageItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents btnDatabaseRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNewRateplan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuweReview As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnWebhotelier As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem34 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemSearchLookUpEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit
    ''' <summary>
    ''' The grid view shown in the drop-down of RepositoryItemSearchLookUpEdit2. Columns and
    ''' filtering for that lookup are set on this view.
    ''' </summary>
    Friend WithEvents RepositoryItemSearchLookUpEdit2View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkIngelogdBlijven As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnLinkedAccommodationsCheck As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btwnBtwHerberekenen As DevExpress.XtraBars.BarButtonItem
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
    Friend WithEvents grpFavorieten As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents btnAddToFavorites As DevExpress.XtraBars.BarButtonItem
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
    Friend WithEvents RibbonPageGroup7 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnGarrofenBerichten As DevExpress.XtraBars.BarButtonItem
End Class
