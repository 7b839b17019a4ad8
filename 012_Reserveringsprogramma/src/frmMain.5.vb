' Sets up the main form at startup by deciding which navigation nodes, groups, ribbon pages and
' buttons are shown or enabled. The decisions combine active licence modules from
' LicentiecodeController, the old and V2 rights from GebruikerBeheerController, feature flags
' resolved from the root container, and values kept in My.MySettings. Several controls are
' assigned more than once, so the last assignment in the method wins. Menu buttons are derived
' from the visibility of their matching tree nodes, so each node must be settled before the button
' that reads it. The method also applies the stored culture, skin and reservation start date, and
' shows a one-time alert after a version change. Option Compare Text makes every string "=" and
' "<>" here case-insensitive, including the database name, version and account name checks.
Option Compare Text

Imports System.Globalization
Imports System.Threading
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTreeList
Imports Unity
Imports Unity.Resolution

Partial Public Class frmMain
    Inherits RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IReportProgress
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)

    Private Sub InitLicence()

        ' Standard filter mode is applied to the reports tree and the three navigation trees, so
        ' all four filter the same way.
        ColorTitleBar()

        TreeReports.OptionsFilter.FilterMode = FilterMode.Standard

        treeReserveringen.OptionsFilter.FilterMode = FilterMode.Standard
        TreeOnderhoud.OptionsFilter.FilterMode = FilterMode.Standard
        treeStamgegevens.OptionsFilter.FilterMode = FilterMode.Standard

        ' Both object nodes depend only on the Objecten module; no user right is checked for them.
        objectenNode.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Objecten)
        objectenkenmerkenNode.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Objecten)

        grpRapportage.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage")

        ' Maintenance starts out mirroring master data. It keeps this value only when the reports
        ' module is inactive.
        grpStamgegevens.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens") AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Zichtbaar")
        grpOnderhoud.Visible = grpStamgegevens.Visible

        ' The whole per-node rights block runs only when the reports module is licensed. Otherwise
        ' the nodes and buttons inside it keep their designer visibility.
        If LicentiecodeController.IsModuleActive(GarrofenModule.Rapportages) Then
            'Rapportage
            rapportKlantenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Klanten")
            ' Each report node is tied to one dotted right name. The names are passed to
            ' ActieToegestaan exactly as written, spaces included.
            klantenAdressenlijstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Klanten.Adressenlijst")
            klantenAankomstlijstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Klanten.Aankomstlijst klanten")
            klantenVertreklijstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Klanten.Vertreklijst klanten")
            klantenAanwezigheidslijstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Klanten.Aanwezigheidslijst")

            reserveringenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Reserveringen")
            reserveringenAlleNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Reserveringen.Alle reserveringen")
            reserveringenOpenstaandNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Reserveringen.Openstaand")
            reserveringenOpenstaandMetAanbetalingNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Reserveringen.Openstaand met aanbetaling")
            reserveringenZonderAanbetalingenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Reserveringen.Openstaand zonder aanbetaling")
            reserveringenVervallenAanbetalingenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Reserveringen.Vervallen aanbetalingen")
            reserveringenVervallenRestbetalingenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Reserveringen.Vervallen restbetalingen")
            reserveringennietGefactureerdNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Reserveringen.Niet gefactureerd")
            reserveringenFacturenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Facturen")
            reserveringenFacturenAlleNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Facturen.Alle facturen")
            reserveringenFacturenOpenstaandNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Facturen.Openstaand")
            reserveringenFacturenVervallenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Facturen.Vervallen")
            reserveringenFacturenGefactureerdeKostenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Facturen.Gefactureerde kosten")
            ' Three nodes (kosten per group and kassa bookings included) share the single
            ' "Gefactureerde kosten" right, so they always appear and disappear together.
            reserveringenFacturenGefactureerdeKostenPerGroupNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Facturen.Gefactureerde kosten")
            reserveringenGeboektUitKassaNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Facturen.Gefactureerde kosten")

            rapportaAccommodatieNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties")
            accommodatieWissellijstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Wissellijst")
            ' The date-range variant of the wissellijst reuses the plain wissellijst right.
            accommodatieWissellijstVanTotNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Wissellijst")
            accommodatieSchoonmaaklijstVertrekNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Schoonmaaklijst op vertrekdatum")
            accommodatieSchoonmaaklijstAankomstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Schoonmaaklijst op aankomstdatum")
            accommodatieSchoonmaaklijstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Schoonmaaklijst accommodaties")
            accommodatieBezettinggraadNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Bezettingsgraad")
            schoonmaakLijstHotelnode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Schoonmaaklijst hotel")
            accommodatieToeristenbelastingnode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Aangifte toeristenbelasting")
            accommodatieToeristenbelastingUitgebreidnode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Aangifte toeristenbelasting")
            accommodatieAangifteCBSNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Aangifte CBS")
            bezettingsOverzichtNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Bezettingsoverzicht")
            boekingstandNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Boekingstand")
            huurstandNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Boekingstand")
            pickupNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Pickup")
            targetspertypeNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Targets per type")
            omzetVerloopNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Omzetverloop")
            omzetVerloopExtraNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Omzetverloop")
            omzetOverzichtNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Accommodaties.Omzetoverzicht")

            kostenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Kosten")
            ' All five cost lists reuse the parent "Rapportage.Kosten" right, so they cannot be
            ' granted one by one.
            aankomstKostenLijst.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Kosten")
            vertrekKostenLijst.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Kosten")
            voorraadKostenLijst.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Kosten")
            uitstaandeKostenLijst.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Kosten")
            uitstaandeKostenLijstV2.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Kosten")
            takenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Taken")
            taaklijstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Taken")

            rapportEigenarenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Eigenaren")
            eigenarenAdressenlijstNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Eigenaren.Adressenlijst")
            eigenarenEindafrekeningenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Eigenaren.Eindafrekeningen")
            eigenarenOmzetNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Eigenaren.Omzet eigenaren")
            eigenarenEigenGebruikNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Eigenaren.Eigenaren eigen gebruik")

            betalingenNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Betalingen")
            betalingenAlleNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Betalingen.Alle betalingen")
            ' The export and per-day payment nodes are governed by the "Alle betalingen" right.
            betalingenExportNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Betalingen.Alle betalingen")
            betalingenPerdagNode.Visible = GebruikerBeheerController.ActieToegestaan("Rapportage.Betalingen.Alle betalingen")

            grpRapportage.Visible = GebruikerBeheerController.ActieToegestaanV2("_Reports")

            ' Copy and edit share the "_Reports_NewEdit" right; delete has its own right.
            btnRapportKopierenNaar.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Reports_NewEdit")
            btnVerwijderRapport.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Reports_Delete")
            btnWijzigenRapport.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Reports_NewEdit")

            btnAddToFavorites.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Favorites_NewEdit")
            grpFavorieten.Visible = GebruikerBeheerController.ActieToegestaanV2("_Favorites")

            ' Each master-data node needs both the old right and the matching V2 right. Users and
            ' owners also need their licence module.
            accommodatieNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Accommodations")
            extraKostenNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Kosten") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Costs")
            touroperatorNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Touroperators") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Touroperators")
            betaalwijzeNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Betaalwijzen") AndAlso GebruikerBeheerController.ActieToegestaanV2("_PaymentMethods")
            OpmaakDocumentenNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Opmaak documenten") AndAlso GebruikerBeheerController.ActieToegestaanV2("_DocumentLayouts")
            gebruikerNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Gebruikers") AndAlso LicentiecodeController.IsModuleActive(GarrofenModule.Gebruikers) AndAlso GebruikerBeheerController.ActieToegestaanV2("_Users")
            kenmerkenNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Kenmerken") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Features")
            klantenNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Klanten") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Guests")
            eigenarenNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Eigenaren") AndAlso LicentiecodeController.IsModuleActive(GarrofenModule.Eigenaren) AndAlso GebruikerBeheerController.ActieToegestaanV2("_Owners")

            ' The master-data group shows only when both old group rights hold and at least one
            ' child's V2 right is granted. Example: a user with only "_Guests" still sees the
            ' group, containing just the guests node. The OrElse chain stops at the first granted
            ' right.
            grpStamgegevens.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens") AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Zichtbaar") AndAlso
                (GebruikerBeheerController.ActieToegestaanV2("_Accommodations") OrElse GebruikerBeheerController.ActieToegestaanV2("_Costs") OrElse GebruikerBeheerController.ActieToegestaanV2("_Touroperators") OrElse
                 GebruikerBeheerController.ActieToegestaanV2("_PaymentMethods") OrElse GebruikerBeheerController.ActieToegestaanV2("_DocumentLayouts") OrElse GebruikerBeheerController.ActieToegestaanV2("_Users") OrElse GebruikerBeheerController.ActieToegestaanV2("_Features") OrElse
                 GebruikerBeheerController.ActieToegestaanV2("_Guests") OrElse GebruikerBeheerController.ActieToegestaanV2("_Owners"))

            'Ondehoud
            prijsNode.Visible = prijsNode.Visible AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Prijzen") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Prices")
            actieNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Acties") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Actions")
            taakNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Taken") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Tasks")
            arrangementNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Arrangementen") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Arrangements")
            rateplanNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Rateplans") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Rateplans")
            vakantieNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Vakanties") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Holidays")
            BrievenEnMailings.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Brieven en Mailings") AndAlso GebruikerBeheerController.ActieToegestaanV2("_LettersAndMailings")
            reviewNode.Visible = GebruikerBeheerController.ActieToegestaanV2("_Reviews")
            ' Same rule as the master-data group: the maintenance group needs both old group
            ' rights and at least one of the eight V2 rights of its children.
            grpOnderhoud.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens") AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Zichtbaar") AndAlso
                (GebruikerBeheerController.ActieToegestaanV2("_Prices") OrElse GebruikerBeheerController.ActieToegestaanV2("_Actions") OrElse GebruikerBeheerController.ActieToegestaanV2("_Tasks") OrElse GebruikerBeheerController.ActieToegestaanV2("_Arrangements") OrElse GebruikerBeheerController.ActieToegestaanV2("_Rateplans") OrElse GebruikerBeheerController.ActieToegestaanV2("_Holidays") OrElse GebruikerBeheerController.ActieToegestaanV2("_LettersAndMailings") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reviews"))

            'Menu
            btnNieuwAccommodatie.Visibility = GetVisibility(accommodatieNode.Visible)
            btnNieuwKosten.Visibility = GetVisibility(extraKostenNode.Visible)
            btnNieuwTouroperator.Visibility = GetVisibility(touroperatorNode.Visible)
            btnNieuweBetaalwijze.Visibility = GetVisibility(betaalwijzeNode.Visible)
            btnNieuwDocument.Visibility = GetVisibility(OpmaakDocumentenNode.Visible)
            btnNieuweGebruiker.Visibility = GetVisibility(gebruikerNode.Visible)
            btnNieuwKenmerk.Visibility = GetVisibility(kenmerkenNode.Visible)
            btnNieuwKlant.Visibility = GetVisibility(klantenNode.Visible)
            btnNieuweEigenaar.Visibility = GetVisibility(eigenarenNode.Visible)

            'instellingen
            pgInstellingen.Visible = GebruikerBeheerController.ActieToegestaan("Instellingen") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Settings")
            mnuInstellingen.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Instellingen.Instellingen"))
            btnOnlineInstellingen.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Instellingen.Online instellingen"))
            btnEmailInstellingen.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Instellingen.E-mail instellingen"))
            btnParkBeheer.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaanV2("_Settings_Park"))

            ' This button checks only the old features right, not the V2 "_Features" right that
            ' the features node needs.
            btnAccommodatieKenmerken.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Kenmerken"))

            btnMailing.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Bestand.Mailing versturen"))
            pgBestand.Visible = GebruikerBeheerController.ActieToegestaan("Bestand") AndAlso GebruikerBeheerController.ActieToegestaanV2("_File")
            btnSamenvoegen.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Bestand.Klanten samenvoegen"))
            btnPrullenbak.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Bestand.Prullenbak"))
        End If

        ' The caption gets a line break and the stored last-sync value as format arguments. The
        ' button is then hidden regardless of licence or rights.
        btnNuvopos.Caption = String.Format(My.Resources.UIStrings.LaatsteSync, Environment.NewLine, My.MySettings.Default.NuvoposLaatsteExport)
        btnNuvopos.Visibility = BarItemVisibility.Never


        ' Nodes(0) requires the reservations tree to have at least one node; an empty tree would
        ' throw here.
        treeReserveringen.FocusedNode = treeReserveringen.Nodes(0)

        ' The export button is shown only for three named databases. Thanks to Option Compare Text
        ' the name comparison ignores case.
        If DatabaseController.DatabaseName = "GarrofenTestV4" OrElse DatabaseController.DatabaseName = "melrevan-cynozo-tor_testdatabase" OrElse DatabaseController.DatabaseName = "melrevan-cynozo-tor" Then
            btnAvsExport.Visibility = BarItemVisibility.Always
        Else
            btnAvsExport.Visibility = BarItemVisibility.Never
        End If


        ' One accounting sync button serves two modules. When the Cash module is active, caption
        ' and both image sizes switch to Cash; otherwise the other accounting product is shown.
        If LicentiecodeController.IsModuleActive(GarrofenModule.Cash) Then
            btnSyncSnelStart.Caption = "Cash"
            btnSyncSnelStart.ImageOptions.Image = My.Resources.CashLogo
            btnSyncSnelStart.ImageOptions.LargeImage = My.Resources.CashLogo
        Else
            btnSyncSnelStart.Caption = "SnelStart"
            btnSyncSnelStart.ImageOptions.Image = My.Resources.SnelStartLogo
            btnSyncSnelStart.ImageOptions.LargeImage = My.Resources.SnelStartLogo
        End If


        btnSyncSnelStart.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Home.Synchroniseren Boekhouding") AndAlso LicentiecodeController.IsModuleActive(GarrofenModule.SnelStart))
        btnSyncExact.Visibility = GetVisibility(GebruikerBeheerController.ActieToegestaan("Home.Synchroniseren Boekhouding") AndAlso LicentiecodeController.IsModuleActive(GarrofenModule.Exact))

        Dim featureFlagValidator = Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator)()
        ' An enabled "Sync - Exact" flag hides this button, whatever rights and modules decided
        ' above.
        If featureFlagValidator.IsFeatureFlagEnabled("Sync - Exact") Then
            btnSyncExact.Visibility = BarItemVisibility.Never
        End If

        If Not LicentiecodeController.IsModuleActive(GarrofenModule.ChangemaailEnPrintproducten) Then
            btnMailing.Visibility = BarItemVisibility.Never
            gebruikerNode.Visible = False
        Else
            btnMailing.Visibility = BarItemVisibility.Always
            gebruikerNode.Visible = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Gebruikers")
        End If


        If Not LicentiecodeController.IsModuleActive(GarrofenModule.SnelStart) AndAlso Not LicentiecodeController.IsModuleActive(GarrofenModule.Cash) Then
            btnSyncSnelStart.Visibility = BarItemVisibility.Never
        Else
            btnSyncSnelStart.Visibility = BarItemVisibility.Always
        End If


        FillControls()


        btnICY.Caption = String.Format(My.Resources.UIStrings.LaatsteExportX0X1, Environment.NewLine, My.MySettings.Default.ICYLaatsteExport)
        If Not LicentiecodeController.IsModuleActive(GarrofenModule.ICYthermostaten) Then
            btnICY.Visibility = BarItemVisibility.Never
        End If

        btnArrangement.Visibility = BarItemVisibility.Always

        btnNieuweTaak.Visibility = BarItemVisibility.Always
        If Not LicentiecodeController.IsModuleActive(GarrofenModule.Gebruikers) Then
            btnVakanties.Visibility = BarItemVisibility.Never
            btnNieuweBetaalwijze.Visibility = BarItemVisibility.Never
        End If

        ' The new touroperator button is tied to the thermostat module rather than to the
        ' touroperator node.
        If Not LicentiecodeController.IsModuleActive(GarrofenModule.ICYthermostaten) Then
            btnNieuwTouroperator.Visibility = BarItemVisibility.Never
        End If

        ' Expands the reservations group and puts focus on the reservations view. The
        ' null-conditional call skips InitLicense when that control is not there.
        NavBarControl1.Groups("grpReserveringen").Expanded = True
        ActiveControl = varReserveringenAccommodaties
        varReserveringenAccommodaties?.InitLicense()

        If Not (My.MySettings.Default.Version = My.Application.Info.Version.ToString(4)) Then
            My.MySettings.Default.Upgrade()
            My.MySettings.Default.Version = My.Application.Info.Version.ToString(4)

            Const garrofenChangelogUrl = "https://changelog.garrofen.nl/changelog/nl?label=11246"

            ' The changelog button is made bold to draw attention to the new release.
            btnChangelog.ItemAppearance.SetFont(New Drawing.Font(btnChangelog.Font, FontStyle.Bold))
            ' The alert stays open when clicked, and carries the changelog address in its Tag for
            ' whatever handles the click.
            Dim args As AlertInfo = New AlertInfo("Nieuwe release", "Er is een nieuwe versie van Garrofen, bekijk hier de changelog.") With {
                        .AutoCloseFormOnClick = False,
                        .SvgImage = btnChangelog.ImageOptions.SvgImage,
                        .Tag = garrofenChangelogUrl
                    }


            AlertControl1.Show(Me, args)
        End If

        ' A non-blank stored format replaces the default reservation description format for list
        ' items.
        If Not String.IsNullOrWhiteSpace(My.MySettings.Default.ReserveringCaption) Then
            ReserveringLijstItem.BeschrijvingFormat = My.MySettings.Default.ReserveringCaption
        End If

        ' An empty or whitespace language setting falls back to "nl-NL" and is written back to the
        ' settings.
        If String.IsNullOrWhiteSpace(My.MySettings.Default.Taal) Then
            My.MySettings.Default.Taal = "nl-NL"
        End If
        ' A CultureInfo made with New is writable, which allows the currency symbol to be
        ' replaced. An unknown culture name in the settings would throw here.
        Dim cultuur As New CultureInfo(My.MySettings.Default.Taal)
        cultuur.NumberFormat.CurrencySymbol = "€"

        ' Sets the culture of the current thread. The Default* properties also give that culture
        ' to threads created later that do not set their own.
        Thread.CurrentThread.CurrentCulture = cultuur
        Thread.CurrentThread.CurrentUICulture = cultuur
        CultureInfo.DefaultThreadCurrentCulture = cultuur
        CultureInfo.DefaultThreadCurrentUICulture = cultuur

        ' Parses the stored licence code together with the licence name.
        LicentiecodeController.Parse(My.MySettings.Default.Licentiecode, My.MySettings.Default.Licentienaam)

        ' Clamps the start date so it is never earlier than today minus the configured number of
        ' days. Example: with 30 days, a stored date 60 days back becomes exactly 30 days back,
        ' while a date 5 days back is kept. The result becomes the list controller's LastDate.
        If My.MySettings.Default.ReserveringenVanaf < Date.Now.Date.AddDays(-My.MySettings.Default.ReserveringenVanafDagen) Then
            My.MySettings.Default.ReserveringenVanaf = Date.Now.Date.AddDays(-My.MySettings.Default.ReserveringenVanafDagen)
        End If
        ReserveringLijstController.LastDate = My.MySettings.Default.ReserveringenVanaf


        btnPrijs.Visibility = GetVisibility(prijsNode.Visible)
        btnNieuweActie.Visibility = GetVisibility(actieNode.Visible)
        btnNieuweTaak.Visibility = GetVisibility(taakNode.Visible)
        btnArrangement.Visibility = GetVisibility(arrangementNode.Visible)
        btnNewRateplan.Visibility = GetVisibility(rateplanNode.Visible)
        btnVakanties.Visibility = GetVisibility(vakantieNode.Visible)
        btnNieuweBrief.Visibility = GetVisibility(BrievenEnMailings.Visible)
        btnNieuweReview.Visibility = GetVisibility(reviewNode.Visible)


        ' New reservation is hidden only when the user has none of the four reservation edit
        ' rights. Any one of them keeps the button.
        If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") AndAlso
            Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Option") AndAlso
            Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Confirmation") AndAlso
            Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Invoice") Then

            btnNieuwReservering.Visibility = BarItemVisibility.Never
        End If

        ' The flag is raised while both editors get their stored values. Finally clears it again
        ' even if an assignment throws.
        varInitialising = True

        Try
            cmbToonReserveringenVanaf.EditValue = My.MySettings.Default.ReserveringenVanaf
            ReserveringenVanafDagen.EditValue = My.MySettings.Default.ReserveringenVanafDagen
        Finally
            varInitialising = False
        End Try


        ' With no stored skin, a fixed default skin and palette are used. Otherwise the stored
        ' skin is applied with its stored palette name.
        If String.IsNullOrWhiteSpace(My.MySettings.Default.Stijl) Then
            'default stijl
            UserLookAndFeel.Default.SetSkinStyle("The Bezier", "VS Light")
        Else
            UserLookAndFeel.Default.SetSkinStyle(My.MySettings.Default.Stijl, My.MySettings.Default.PalleteName)
        End If

        ' Any exception from forcing the look-and-feel refresh is swallowed, so startup goes on
        ' with the skin already set.
        Try
            LookAndFeelHelper.ForceDefaultLookAndFeelChanged()
        Catch ex As Exception
            'negeren.
        End Try

        SetTaal()

        ' With the "Sync Channels" flag off, the four channel sync buttons are hidden for every
        ' account except one specific account name. That name check ignores case because of Option
        ' Compare Text.
        If Not Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator)().IsFeatureFlagEnabled("Sync Channels") Then
            If GebruikerBeheerController.CurrentUser.GarrofenAccountName <> "support@garrofen.nl" Then
                btnSmartHotel.Visibility = BarItemVisibility.Never
                btnWebhotelier.Visibility = BarItemVisibility.Never
                btnCubilis.Visibility = BarItemVisibility.Never
                btnAtLeisure.Visibility = BarItemVisibility.Never
            End If
        End If


        ' The accommodation group buttons are first made visible, then hidden by the checks below.
        ' A button stays visible only if no check removes it.
        btnNieuweMap.Visibility = BarItemVisibility.Always
        btnVerwijderMap.Visibility = BarItemVisibility.Always
        btnWijzigNaam.Visibility = BarItemVisibility.Always
        btnNieuweAccommodatie.Visibility = BarItemVisibility.Always
        btnReserveringgroepVertalingen.Visibility = BarItemVisibility.Always
        ' Without the group right, all folder buttons and the translations button are hidden. The
        ' new accommodation button is decided separately by the next check.
        If Not GebruikerBeheerController.ActieToegestaanV2("_AccommodationGroup") Then
            btnNieuweMap.Visibility = BarItemVisibility.Never
            btnVerwijderMap.Visibility = BarItemVisibility.Never
            btnWijzigNaam.Visibility = BarItemVisibility.Never
            btnReserveringgroepVertalingen.Visibility = BarItemVisibility.Never
        End If

        If Not GebruikerBeheerController.ActieToegestaanV2("_Accommodations_NewEdit") Then
            btnNieuweAccommodatie.Visibility = BarItemVisibility.Never
        End If

        ' Creating, renaming and translations need the group NewEdit right. Deleting a folder is
        ' also hidden without it, so every folder action needs both group rights.
        If Not GebruikerBeheerController.ActieToegestaanV2("_AccommodationGroup_NewEdit") Then
            btnNieuweMap.Visibility = BarItemVisibility.Never
            btnWijzigNaam.Visibility = BarItemVisibility.Never
            btnReserveringgroepVertalingen.Visibility = BarItemVisibility.Never
        End If
        If Not GebruikerBeheerController.ActieToegestaanV2("_AccommodationGroup_NewEdit") Then
            btnVerwijderMap.Visibility = BarItemVisibility.Never
        End If

    End Sub

End Class
