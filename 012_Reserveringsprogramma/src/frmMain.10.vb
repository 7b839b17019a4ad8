' Keeps the main ribbon form's toolbar in step with whichever control is active, sets up icons and
' plugin buttons once the form is shown, keeps the "row x of y" navigation label current, and
' bolds the focused node in the side tree lists. BepaalToolbarState is the central routine: it
' reads ActiveControl, the active nav bar group, user rights and licensed modules, then shows,
' hides, enables or disables ribbon items. It calls RowCountLabelsBijwerken, which the row-change
' handlers of the data containers also call directly. Everything shares the designer-created
' controls of this partial class.
Imports DevExpress.Data.Filtering
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models
Imports Garrofen.Dto
Imports System.Net.Http
Imports System.Text.Json
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraCharts
Imports DevExpress.XtraPivotGrid
Imports Garrofen.Reserveringsprogramma.Api

Partial Public Class frmMain : Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress

#Region " Toolbar "

    ''' <summary>
    ''' Works in fixed phases. Navigation items follow whether the active control is a
    ''' MasterSlaveControl. Reservation actions follow the active nav group and two rights checks.
    ''' Five context buttons are then forced to Never and shown again only for matching control
    ''' types. Last, RibbonPageGroup2's visibility is derived from what is left visible in it.
    ''' </summary>
    Private Sub BepaalToolbarState()
        If TypeOf ActiveControl Is MasterSlaveControl Then
            grpNavigatie.Visible = True
            mnuLinks.Enabled = True
            mnuBoven.Enabled = True
            mnuItemVerwijderen.Enabled = True
            mnuItemOpenen.Enabled = True
            ' Passes the active grid control so the navigation label shows its current position.
            RowCountLabelsBijwerken(CType(ActiveControl, MasterSlaveControl))
        Else
            mnuLinks.Enabled = False
            mnuBoven.Enabled = False
            grpNavigatie.Visible = False
            mnuItemVerwijderen.Enabled = False
            mnuItemOpenen.Enabled = False
            ' Nothing clears the navigation label, because no master-slave control is active to
            ' count rows for.
            RowCountLabelsBijwerken(Nothing)
        End If

        'Toegangsrechten
        If NavBarControl1.ActiveGroup Is grpReserveringen AndAlso
                GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen") AndAlso
                GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") Then

            ' Reached only when the reservations group is active and both the older
            ' ActieToegestaan check and the V2 "_Reservations_NewEdit" right pass. Failing any one
            ' of the three hides these buttons and both groups.
            btnExtraVerkoop.Visibility = BarItemVisibility.Always
            btnVerzamelfactuur.Visibility = BarItemVisibility.Always

            grpSync.Visible = True
            ' The second "=" is a comparison, not an assignment. grpReserveringActies becomes
            ' visible exactly when btnIndelingOptimaliseren is set to Always. With any other
            ' visibility, the group stays hidden even for users with full rights.
            grpReserveringActies.Visible = btnIndelingOptimaliseren.Visibility = BarItemVisibility.Always
        Else
            btnExtraVerkoop.Visibility = BarItemVisibility.Never
            btnVerzamelfactuur.Visibility = BarItemVisibility.Never

            grpSync.Visible = False
            grpReserveringActies.Visible = False
        End If

        ' These five buttons are reset to Never on every call before the per-control checks below,
        ' so a button shown for a previously active control does not stay visible after focus
        ' moves elsewhere.
        btnBrieven.Visibility = BarItemVisibility.Never
        btnEindafrekening.Visibility = BarItemVisibility.Never
        btnSepa.Visibility = BarItemVisibility.Never
        btnChannelCorrections.Visibility = BarItemVisibility.Never
        btnPrijzenControleren.Visibility = BarItemVisibility.Never

        ' The print preview case shows the print category and its status items, and switches the
        ' ribbon to the preview page. None of the per-control buttons below are shown in this
        ' branch.
        If ActiveControl Is PrintControl1 Then
            catAfdrukken.Visible = True

            'print preview groep
            PrintPreviewStaticItem1.Visibility = BarItemVisibility.Always
            PrintPreviewStaticItem2.Visibility = BarItemVisibility.Always
            BarStaticItem3.Visibility = BarItemVisibility.Always
            ProgressBarEditItem1.Visibility = BarItemVisibility.Always
            PrintPreviewBarItem48.Visibility = BarItemVisibility.Always
            BarButtonItem24.Visibility = BarItemVisibility.Always
            ZoomTrackBarEditItem1.Visibility = BarItemVisibility.Always

            ' Selecting the page here, and RibbonPage1 in the other branch, makes the visible
            ' ribbon page follow the active control on every call.
            RibbonControl1.SelectedPage = PrintPreviewRibbonPage1
        Else
            'print preview groep
            PrintPreviewStaticItem1.Visibility = BarItemVisibility.Never
            PrintPreviewStaticItem2.Visibility = BarItemVisibility.Never
            BarStaticItem3.Visibility = BarItemVisibility.Never
            ProgressBarEditItem1.Visibility = BarItemVisibility.Never
            PrintPreviewBarItem48.Visibility = BarItemVisibility.Never
            BarButtonItem24.Visibility = BarItemVisibility.Never
            ZoomTrackBarEditItem1.Visibility = BarItemVisibility.Never

            catAfdrukken.Visible = False

            RibbonControl1.SelectedPage = RibbonPage1

            If TypeOf ActiveControl Is usrKlant Then
                btnBrieven.Visibility = BarItemVisibility.Always
                btnSepa.Visibility = BarItemVisibility.Always
                ' The final settlement button appears only for owner-type customer controls. Its
                ' Enabled state needs both the owners and reservations edit rights, so it can be
                ' visible but greyed out. Brieven and Sepa appear for every usrKlant.
                If DirectCast(ActiveControl, usrKlant)._type = KlantType.Eigenaar Then
                    btnEindafrekening.Visibility = BarItemVisibility.Always
                    btnEindafrekening.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Owners_NewEdit") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit")
                End If
            End If
            If TypeOf ActiveControl Is usrAccommodatie Then
                ' Channel corrections appear when at least one of the four channel modules is
                ' licensed. One active module is enough.
                If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) OrElse LicentiecodeController.IsModuleActive(GarrofenModule.BookingCom) OrElse LicentiecodeController.IsModuleActive(GarrofenModule.AtLeisure) OrElse LicentiecodeController.IsModuleActive(GarrofenModule.Tor) Then
                    btnChannelCorrections.Visibility = BarItemVisibility.Always
                End If
            End If
            If TypeOf ActiveControl Is usrPrijzen Then
                btnPrijzenControleren.Visibility = BarItemVisibility.Always
            End If
        End If

        ' The group stays visible while at least one linked item is not Never. For example, if all
        ' its links were set to Never above, Count is 0 and the group is hidden. Any visibility
        ' other than Never counts as visible.
        RibbonPageGroup2.Visible = RibbonPageGroup2.ItemLinks.Where(Function(mvrItem) mvrItem.Item.Visibility <> BarItemVisibility.Never).Count > 0
    End Sub

#End Region

#Region "Form event handlers"

    ''' <summary>
    ''' The Shown handler first handles the close-after-init case, then assigns images to navigation
    ''' groups and ribbon items, then adds one ribbon button per main plugin.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        If _shouldCloseAfterInit Then
            ' End stops the application immediately after Close, so none of the setup below runs
            ' in this case.
            Me.Visible = False
            Me.Close()
            End
        End If

        ' Create Vector images.
        grpReserveringen.ImageOptions.SvgImage = My.Resources.svgImages.chart_gantt
        ' Every navigation group gets the same sizes: 32x32 when large and 16x16 when small, so
        ' the SVGs render consistently.
        grpReserveringen.ImageOptions.LargeImageSize = New Size(32, 32)
        grpReserveringen.ImageOptions.SmallImageSize = New Size(16, 16)
        grpRapportage.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        grpRapportage.ImageOptions.LargeImageSize = New Size(32, 32)
        grpRapportage.ImageOptions.SmallImageSize = New Size(16, 16)
        grpStamgegevens.ImageOptions.SvgImage = My.Resources.svgImages.paperclip_svg
        grpStamgegevens.ImageOptions.LargeImageSize = New Size(32, 32)
        grpStamgegevens.ImageOptions.SmallImageSize = New Size(16, 16)
        grpOnderhoud.ImageOptions.SvgImage = My.Resources.svgImages.cabinet
        grpOnderhoud.ImageOptions.LargeImageSize = New Size(32, 32)
        grpOnderhoud.ImageOptions.SmallImageSize = New Size(16, 16)
        grpAnalyse.ImageOptions.SvgImage = My.Resources.svgImages.spreadsheed_chart
        grpAnalyse.ImageOptions.LargeImageSize = New Size(32, 32)
        grpAnalyse.ImageOptions.SmallImageSize = New Size(16, 16)
        grpFavorieten.ImageOptions.SvgImage = My.Resources.svgImages.heart
        grpFavorieten.ImageOptions.LargeImageSize = New Size(32, 32)
        grpFavorieten.ImageOptions.SmallImageSize = New Size(16, 16)

        btnGarrofenBerichten.ImageOptions.SvgImage = My.Resources.svgImages.messages
        ' The messages button gets its icon but starts hidden. Other code must set its visibility
        ' for it to appear.
        btnGarrofenBerichten.Visibility = BarItemVisibility.Never

        mnubtnNieuw.ImageOptions.SvgImage = My.Resources.svgImages.document_new

        btnNieuwReservering.ImageOptions.SvgImage = My.Resources.svgImages.chart_gantt

        btnNieuwAccommodatie.ImageOptions.SvgImage = My.Resources.svgImages.house

        btnNieuwKenmerk.ImageOptions.SvgImage = My.Resources.svgImages.houses

        btnNieuwKosten.ImageOptions.SvgImage = My.Resources.svgImages.paperclip_svg
        btnNieuwKlant.ImageOptions.SvgImage = My.Resources.svgImages.user_svg
        btnNieuweEigenaar.ImageOptions.SvgImage = My.Resources.svgImages.users
        btnNieuwDocument.ImageOptions.SvgImage = My.Resources.svgImages.edit

        btnNieuweGebruiker.ImageOptions.SvgImage = My.Resources.svgImages.user_monitor
        btnNieuwTouroperator.ImageOptions.SvgImage = My.Resources.svgImages.airplane

        btnNieuweActie.ImageOptions.SvgImage = My.Resources.svgImages.hand_money
        btnPrijs.ImageOptions.SvgImage = My.Resources.svgImages.money
        btnNewRateplan.ImageOptions.SvgImage = My.Resources.svgImages.money
        btnArrangement.ImageOptions.SvgImage = My.Resources.svgImages.box_closed
        btnNieuweReview.ImageOptions.SvgImage = My.Resources.svgImages.star
        btnVakanties.ImageOptions.SvgImage = My.Resources.svgImages.palm_tree
        btnNieuweBetaalwijze.ImageOptions.SvgImage = My.Resources.svgImages.money2
        btnNieuweBrief.ImageOptions.SvgImage = My.Resources.svgImages.document_orientation_portrait
        btnSamenvoegen.ImageOptions.SvgImage = My.Resources.svgImages.user_merge
        btnGaNaarAccommodaties.ImageOptions.SvgImage = My.Resources.svgImages.houses
        btnGaNaarKlanten.ImageOptions.SvgImage = My.Resources.svgImages.users4
        btnGaNaarExtraKosten.ImageOptions.SvgImage = My.Resources.svgImages.paperclip_svg


        mnuInstellingen.ImageOptions.SvgImage = My.Resources.svgImages.gearwheel
        btnOnlineInstellingen.ImageOptions.SvgImage = My.Resources.svgImages.server
        btnParkBeheer.ImageOptions.SvgImage = My.Resources.svgImages.houses
        btnEmailInstellingen.ImageOptions.SvgImage = My.Resources.svgImages.mail
        btnAccommodatieKenmerken.ImageOptions.SvgImage = My.Resources.svgImages.houses


        mnuInhoud.ImageOptions.SvgImage = My.Resources.svgImages.lifebelt
        mnuHelpTutorials.ImageOptions.SvgImage = My.Resources.svgImages.question_and_answer
        mnuHelpZoeken.ImageOptions.SvgImage = My.Resources.svgImages.binocular
        btnLicentie.ImageOptions.SvgImage = My.Resources.svgImages.key3

        mnuLinks.ImageOptions.SvgImage = My.Resources.svgImages.window_split_hor
        mnuBoven.ImageOptions.SvgImage = My.Resources.svgImages.window_split_ver

        mnuAdressenlijst.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        BarButtonItem2.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        btnAanwezigheidslijst.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        BarButtonItem20.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        mnuAlleReserveringen.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        mnuOpenstaandeReserveringen.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        mnuOpenstaandMetBetaling.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        mnuOpenstaandZonderBetaling.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        mnuNietGefactureerdeReserveringen.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        mnuAlleFacturen.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        mnuOpenstaandeFacturen.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        mnuVervallenFacturen.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        BarButtonItem4.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        BarButtonItem21.ImageOptions.SvgImage = My.Resources.svgImages.document_text
        BarButtonItem3.ImageOptions.SvgImage = My.Resources.svgImages.document_text


        mnuItemOpenen.ImageOptions.SvgImage = My.Resources.svgImages.edit
        mnuItemVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        mnuEerste.ImageOptions.SvgImage = My.Resources.svgImages.navigate_left2
        mnuVorige.ImageOptions.SvgImage = My.Resources.svgImages.navigate_left
        mnuVolgende.ImageOptions.SvgImage = My.Resources.svgImages.navigate_right
        mnuLaatste.ImageOptions.SvgImage = My.Resources.svgImages.navigate_right2

        btnNieuweMap.ImageOptions.SvgImage = My.Resources.svgImages.folder
        btnVerwijderMap.ImageOptions.SvgImage = My.Resources.svgImages.delete
        btnWijzigNaam.ImageOptions.SvgImage = My.Resources.svgImages.edit

        btnNieuweAccommodatie.ImageOptions.SvgImage = My.Resources.svgImages.house

        BarStaticItem4.ImageOptions.SvgImage = My.Resources.svgImages.sign_warning

        btnEindafrekening.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        btnSepa.ImageOptions.SvgImage = My.Resources.svgImages.moneybag_euro
        btnBrieven.ImageOptions.SvgImage = My.Resources.svgImages.document_orientation_portrait

        ' The flag buttons and several channel and sync buttons use bitmap resources through Image
        ' rather than SvgImage.
        BarButtonItem25.ImageOptions.Image = My.Resources.Resources.flag_netherlands
        BarButtonItem26.ImageOptions.Image = My.Resources.Resources.flag_germany
        BarButtonItem14.ImageOptions.Image = My.Resources.Resources.flag_usa
        BarButtonItem7.ImageOptions.Image = My.Resources.Resources.flag_france

        btnMailing.ImageOptions.SvgImage = My.Resources.svgImages.mail
        btnIndelingOptimaliseren.ImageOptions.SvgImage = My.Resources.svgImages.selection_refresh

        btnICY.ImageOptions.Image = My.Resources.Resources.ICY

        btnDbVerversen.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        btnExtraVerkoop.ImageOptions.SvgImage = My.Resources.svgImages.shelf_full
        btnVerzamelfactuur.ImageOptions.SvgImage = My.Resources.svgImages.documents_empty

        btnReserveringgroepVertalingen.ImageOptions.SvgImage = My.Resources.svgImages.edit
        btnReserveringenImporteren.ImageOptions.SvgImage = My.Resources.svgImages.box_into
        btwnBtwHerberekenen.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        btnProvisiesHerberekenen.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        btnTor.ImageOptions.Image = My.Resources.Resources.VVV_Logo
        btnCubilis.ImageOptions.Image = My.Resources.Resources.cublilis_logo_rounded
        btnAtLeisure.ImageOptions.Image = My.Resources.Resources.atleisure_logo
        btnSmartHotel.ImageOptions.Image = My.Resources.Resources.SHO_logo_32x32
        btnNuvopos.ImageOptions.Image = My.Resources.Resources.nuvopossmall

        btnGroepOmhoog.ImageOptions.SvgImage = My.Resources.svgImages.arrow_up
        btnGroepOmlaag.ImageOptions.SvgImage = My.Resources.svgImages.arrow_down


        BarButtonItem27.ImageOptions.SvgImage = My.Resources.svgImages.documents_exchange
        BarButtonItem28.ImageOptions.SvgImage = My.Resources.svgImages.documents_exchange
        BarButtonItem29.ImageOptions.Image = My.Resources.Resources.ICY
        btnBookingCom.ImageOptions.Image = My.Resources.Resources.booking_com_logo
        btnSyncExact.ImageOptions.Image = My.Resources.Resources.Exact32
        btnAirbnb.ImageOptions.Image = My.Resources.Resources.logo_airbnb

        ' pluginFirst starts False and is set to False again each pass. Every plugin link
        ' therefore gets BeginGroup False, and no separator is drawn between plugin buttons.
        Dim pluginFirst As Boolean = False
        For Each p As IGarrofenPluginMain In PluginController.InstanceGet.GetMainPlugins()
            ' Each plugin yields a new BarButtonItem created on the ribbon's bar manager and
            ' captioned from the plugin.
            Dim bti As New DevExpress.XtraBars.BarButtonItem(RibbonControl1.Manager, p.Caption)
            bti.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All

            ' The link, not the item, carries the paint style and glyph. The plugin's icon is
            ' shown through UserGlyph together with the caption.
            Dim item As DevExpress.XtraBars.BarItemLink = grpPlugins.ItemLinks.Add(bti)
            item.BeginGroup = pluginFirst
            item.UserPaintStyle = BarItemPaintStyle.CaptionGlyph
            item.UserGlyph = p.Icon
            ' The click is wired straight to the plugin's own Open method, so the form does no
            ' handling of its own for plugin buttons.
            AddHandler bti.ItemClick, AddressOf p.Open
            pluginFirst = False

            ' Set inside the loop, so grpPlugins is made visible only when at least one plugin is
            ' returned. With none, its visibility is left as designed.
            grpPlugins.Visible = True
        Next
    End Sub

#End Region

#Region " DataContainers "
    ''' <summary>
    ''' Shared by five data containers. The label is recomputed for the sender even when it is not
    ''' the active control. CType throws if a sender is not a MasterSlaveControl.
    ''' </summary>
    Private Sub varAccommodaties_ActiveRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles varAccommodaties.AfterActiveRowChanged, varKlanten.AfterActiveRowChanged, varEigenaren.AfterActiveRowChanged, varKosten.AfterActiveRowChanged, varReserveringenAccommodatie.AfterActiveRowChanged
        RowCountLabelsBijwerken(CType(sender, MasterSlaveControl))
    End Sub

    ''' <summary>
    ''' Same update when rows are added or removed, so the total in the label stays accurate after
    ''' filtering or deletion.
    ''' </summary>
    Private Sub varAccommodaties_AfterRowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles varAccommodaties.AfterRowCountChanged, varKosten.AfterRowCountChanged, varKlanten.AfterRowCountChanged, varEigenaren.AfterRowCountChanged, varReserveringenAccommodatie.AfterRowCountChanged
        RowCountLabelsBijwerken(CType(sender, MasterSlaveControl))
    End Sub

    ''' <summary>
    ''' Fills the navigation text from the UIStrings X0VanX1 resource, with the active row number as
    ''' the first argument and the row count as the second. For example, row 3 of 10 passes "3" and
    ''' 10. Nothing yields an empty label.
    ''' </summary>
    Private Sub RowCountLabelsBijwerken(ByVal control As MasterSlaveControl)
        If control Is Nothing Then
            txtNavigatie.EditValue = ""
        Else
            ' The active row number is converted with CStr, while the count is passed as is, so
            ' String.Format applies its own formatting to the count.
            txtNavigatie.EditValue = String.Format(My.Resources.UIStrings.X0VanX1, CStr(control.GetActiveRowNumber), control.GetRowCount)
        End If
    End Sub

#End Region

#Region " Navigatie BarButtonItems Events "
    ''' <summary>
    ''' TryCast yields Nothing when the focused control is not a master-slave grid. The click then
    ''' does nothing instead of throwing.
    ''' </summary>
    Private Sub mnuItemOpenen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuItemOpenen.ItemClick
        Dim c As MasterSlaveControl = TryCast(ActiveControl, MasterSlaveControl)
        If Not (c Is Nothing) Then c.OpenItem()
    End Sub

#End Region

    ''' <summary>
    ''' Shared by four tree lists. The focused node's cell is drawn bold and every other node
    ''' regular. FontStyleDelta adjusts the style relative to the cell's base appearance.
    ''' </summary>
    Private Sub TreeReports_CustomDrawNodeCell(sender As Object, e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles TreeReports.CustomDrawNodeCell, treeStamgegevens.CustomDrawNodeCell, treeReserveringen.CustomDrawNodeCell, TreeOnderhoud.CustomDrawNodeCell
        If e.Node.Focused Then
            e.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Else
            e.Appearance.FontStyleDelta = System.Drawing.FontStyle.Regular
        End If
    End Sub

End Class
