' Builds the connection string for a chosen park, fills the form's three navigation trees and its
' menu and ribbon captions from localized resources, and changes the application skin for one
' particular login. The connection builder works alone and returns a string for the caller to use.
' InitTree clears every tree before appending, so it can be called again without duplicating
' nodes. It stores the created nodes and node ids in form fields, which other code can compare
' against. ColorTitleBar reads the saved login name and the current database name and acts only
' when both conditions hold. Option Compare Text makes the = operator on strings case-insensitive
' in this file, but String.Contains stays ordinal and case-sensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Security.Principal
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraTreeList.Nodes
Imports Hotek.Controllers
Imports CatControlSystems.Controllers
Imports Mindscape.Raygun4Net
Imports Garrofen.ReserveringsProgramma.Controllers.ReservationPlan
Imports Garrofen.ReserveringsProgramma.Managers
Imports InitSettingsInfo = Garrofen.Business.Interfaces.InitSettingsInfo
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraCharts

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress

    ''' <summary>
    ''' Returns a connection string in one of two ways: it asks the shared services helper using the
    ''' park's DatabaseId, or it builds one locally from the park's own server, database and login
    ''' fields. databaseAccessReason is only passed on in the first case.
    ''' </summary>
    Private Function GetConnectionStringFromPark(selectedPark As Park, databaseAccessReason As String) As String
        Dim connectionString As String
        ' A park with no server name, meaning null, empty or whitespace per the extension, defers
        ' completely to the services lookup, and none of the park's login fields are read.
        If selectedPark.Server.IsNullOrEmptyOrWhiteSpace() Then
            connectionString = GarrofenServices.GetConnectionstring(selectedPark.DatabaseId, databaseAccessReason)
        Else
            Dim builder As New SqlConnectionStringBuilder()
            ' Azure SQL Database hosts get an explicit TCP prefix and port. For example
            ' "x.database.windows.net" becomes the data source "tcp:x.database.windows.net, 1433".
            ' Any other server text is used unchanged. The check is case-sensitive because
            ' Contains ignores Option Compare Text.
            If selectedPark.Server.Contains("database.windows.net") Then
                builder.DataSource = String.Format("tcp:{0}, 1433", selectedPark.Server)
            Else
                builder.DataSource = selectedPark.Server
            End If
            ' The Windows-authentication flag drives IntegratedSecurity. User and password are set
            ' only when that flag is false, so a Windows-authenticated string never includes
            ' stored credentials.
            builder.IntegratedSecurity = selectedPark.IsWindowsAuthenticatie
            builder.InitialCatalog = selectedPark.Database
            If Not selectedPark.IsWindowsAuthenticatie Then
                builder.UserID = selectedPark.Login
                builder.Password = selectedPark.Wachtwoord
            End If
            ' The string allows 3 reconnect attempts 5 seconds apart for a broken idle connection,
            ' and waits up to 60 seconds for the first connection to open.
            builder.ConnectRetryCount = 3
            builder.ConnectRetryInterval = 5
            builder.ConnectTimeout = 60
            connectionString = builder.ToString()
        End If
        Return connectionString
    End Function

    ''' <summary>
    ''' Rebuilds the reservation, master-data and maintenance trees and sets the visible captions
    ''' from resource strings, so the text follows the current UI culture. Every tree is cleared
    ''' first, so a second call replaces nodes instead of adding duplicates.
    ''' </summary>
    Private Sub InitTree()
        grpReserveringen.Caption = My.Resources.UIStrings.Planbord
        treeReserveringen.ClearNodes()
        ' The root's Id is stored because the child appends below take a parent node id rather
        ' than a node object. A parent of -1 makes a node a root. The trailing integers are image
        ' index, selected image index and state image, where -1 means no state image.
        planbordNode = treeReserveringen.AppendNode(New Object() {My.Resources.UIStrings.Planbord}, -1).Id
        treeReserveringen.AppendNode(New Object() {My.Resources.UIStrings.Accommodaties}, planbordNode, 1, 1, -1)
        ' The objects entry in the planning tree appears only when the objects module is licensed.
        ' The objects node in the master-data tree below is added whatever the licence says.
        If LicentiecodeController.IsModuleActive(GarrofenModule.Objecten) Then
            treeReserveringen.AppendNode(New Object() {My.Resources.UIStrings.Objecten}, planbordNode, 4, 4, -1)
        End If

        TreeListColumn2.Caption = My.Resources.UIStrings.Naam
        ' BeginUnboundLoad and EndUnboundLoad wrap the appends so the tree updates once at the end
        ' rather than after each node. They must stay paired, or the tree stays in loading mode.
        treeStamgegevens.BeginUnboundLoad()
        treeStamgegevens.ClearNodes()
        ' These two nodes use the overload without image indexes. The other roots pass the same
        ' index twice, so their icon does not change when selected.
        accommodatieNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.Accommodaties}, -1)
        kenmerkenNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.Kenmerken}, accommodatieNode)
        objectenNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.Objecten}, -1, 13, 13, -1)
        ' objectenNode holds a node object, so its Id is passed as the parent for the object
        ' features child.
        objectenkenmerkenNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.KenmerkenObjecten}, objectenNode.Id, 13, 13, -1)
        extraKostenNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.ExtraKosten}, -1, 2, 2, -1)
        klantenNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.Klanten}, -1, 1, 1, -1)
        eigenarenNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.Eigenaren}, -1, 3, 3, -1)
        gebruikerNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.Gebruikers}, -1, 5, 5, -1)
        touroperatorNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.Touroperators}, -1, 9, 9, -1)
        betaalwijzeNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.Betaalwijzen}, -1, 10, 10, -1)
        OpmaakDocumentenNode = treeStamgegevens.AppendNode(New Object() {My.Resources.UIStrings.OpmaakDocumenten}, -1, 11, 11, -1)
        treeStamgegevens.EndUnboundLoad()

        TreeOnderhoud.BeginUnboundLoad()
        TreeOnderhoud.ClearNodes()
        prijsNode = TreeOnderhoud.AppendNode(New Object() {My.Resources.UIStrings.Prijzen1}, -1, 6, 6, -1)
        actieNode = TreeOnderhoud.AppendNode(New Object() {My.Resources.UIStrings.Acties}, -1, 4, 4, -1)
        rateplanNode = TreeOnderhoud.AppendNode(New Object() {My.Resources.UIStrings.Rateplans}, -1, 6, 6, -1)
        arrangementNode = TreeOnderhoud.AppendNode(New Object() {My.Resources.UIStrings.Arrangementen}, -1, 7, 7, -1)
        vakantieNode = TreeOnderhoud.AppendNode(New Object() {My.Resources.UIStrings.Vakanties}, -1, 8, 8, -1)
        reviewNode = TreeOnderhoud.AppendNode(New Object() {"Reviews"}, -1, 15, 15, -1)
        BrievenEnMailings = TreeOnderhoud.AppendNode(New Object() {My.Resources.UIStrings.BrievenMailings}, -1, 12, 12, -1)
        ' This caption comes from the shared DTO resource set and not from the form's own
        ' UIStrings, like the import, mail, optimize, language and logout captions further down.
        taakNode = TreeOnderhoud.AppendNode(New Object() {Garrofen.Dto.Resources.ResourceStrings.TasksBeta}, -1, 14, 14, -1)
        TreeOnderhoud.EndUnboundLoad()
        ' From here on, only captions change. The order of these assignments does not matter,
        ' because each one sets a single independent property.
        btnExtraVerkoop.Caption = My.Resources.UIStrings.ExtraVerkoop
        btnVerzamelfactuur.Caption = My.Resources.UIStrings.Verzamelfactuur
        btnDbVerversen.Caption = My.Resources.UIStrings.Ververzengegevens
        TreeListColumn1.Caption = My.Resources.UIStrings.Naam
        TreeListColumn3.Caption = My.Resources.UIStrings.Naam
        grpRapportage.Caption = My.Resources.UIStrings.Rapportage
        grpStamgegevens.Caption = My.Resources.UIStrings.Stamgegevens
        grpOnderhoud.Caption = My.Resources.UIStrings.Onderhoud1
        mnubtnNieuw.Caption = My.Resources.UIStrings.Nieuw
        btnNieuwReservering.Caption = My.Resources.UIStrings.NieuweReservering
        btnNieuwAccommodatie.Caption = My.Resources.UIStrings.NieuweAccommodatie_s
        btnNieuwKosten.Caption = My.Resources.UIStrings.NieuweExtraKosten
        btnNieuwKlant.Caption = My.Resources.UIStrings.NieuweKlant_s
        btnNieuweEigenaar.Caption = My.Resources.UIStrings.NieuweEigenaar
        btnSamenvoegen.Caption = My.Resources.UIStrings.KlantenSamenvoegen_s

        mnuGaNaarReserveringen.Caption = My.Resources.UIStrings.GaNaar
        BarSubItem1.Caption = My.Resources.UIStrings.Reserveringen_s
        btnGaNaarDashboard.Caption = My.Resources.UIStrings.Dashboard
        BarSubItem2.Caption = My.Resources.UIStrings.Stamgegevens_s
        btnGaNaarKlanten.Caption = My.Resources.UIStrings.Klanten_s
        btnGaNaarAccommodaties.Caption = My.Resources.UIStrings.Accommodaties_s
        btnGaNaarExtraKosten.Caption = My.Resources.UIStrings.ExtraKosten_s
        mnuInstellingen.Caption = My.Resources.UIStrings.Instellingen_s
        mnuOpties.Caption = My.Resources.UIStrings.Opties_s
        btnOnlineInstellingen.Caption = My.Resources.UIStrings.OnlineInstellingen
        btnEmailInstellingen.Caption = My.Resources.UIStrings.EMailInstellingen_s
        btnAccommodatieKenmerken.Caption = My.Resources.UIStrings.AccommodatieKenmerken
        mnuStijl.Caption = My.Resources.UIStrings.Stijl_s
        mnuHelp.Caption = My.Resources.UIStrings.Help
        mnuInhoud.Caption = "Download remote support"
        mnuHelpTutorials.Caption = My.Resources.UIStrings.Tutorials
        mnuHelpZoeken.Caption = My.Resources.UIStrings.Zoeken

        btnLicentie.Caption = My.Resources.UIStrings.Licentiecode

        mnuBeeld.Caption = My.Resources.UIStrings.Beeld_s
        mnuLinks.Caption = My.Resources.UIStrings.Links
        mnuBoven.Caption = My.Resources.UIStrings.Boven
        mnuRapporten.Caption = My.Resources.UIStrings.Rapporten
        mnuKlanten.Caption = My.Resources.UIStrings.Klanten_s
        mnuAdressenlijst.Caption = My.Resources.UIStrings.Adressenlijst_s
        BarButtonItem2.Caption = My.Resources.UIStrings.AankomstlijstKlanten
        btnAanwezigheidslijst.Caption = My.Resources.UIStrings.VertreklijstKlanten_s 'Vertreklijst
        BarButtonItem20.Caption = My.Resources.UIStrings.Aanwezigheidslijst
        mnuReserveringen.Caption = My.Resources.UIStrings.Reserveringen_s
        mnuAlleReserveringen.Caption = My.Resources.UIStrings.AlleReserveringen_s
        mnuOpenstaandeReserveringen.Caption = My.Resources.UIStrings.OpenstaandeReserveringen
        mnuOpenstaandMetBetaling.Caption = My.Resources.UIStrings.OpenstaaandeReserveringenMetBetaling
        mnuOpenstaandZonderBetaling.Caption = My.Resources.UIStrings.OpenstaandeReserveringenZonderBetaling
        mnuNietGefactureerdeReserveringen.Caption = My.Resources.UIStrings.NietGefactureerdeReserveringen
        mnuFacturen.Caption = My.Resources.UIStrings.Facturen_s
        mnuAlleFacturen.Caption = My.Resources.UIStrings.AlleFacturen_s
        mnuOpenstaandeFacturen.Caption = My.Resources.UIStrings.OpenstaandeFacturen
        mnuVervallenFacturen.Caption = My.Resources.UIStrings.VervallenFacturen
        BarSubItem3.Caption = My.Resources.UIStrings.Accommodaties_s
        BarButtonItem4.Caption = My.Resources.UIStrings.Schoonmaaklijst_s
        BarButtonItem3.Caption = My.Resources.UIStrings.Bezettingsoverzicht
        BarButtonItem21.Caption = My.Resources.UIStrings.Bezettingsgraad_s
        btnAantalVerhuringenTalrora.Caption = My.Resources.UIStrings.AantalVerhuringen
        mnuItemOpenen.Caption = My.Resources.UIStrings.Openen
        mnuItemVerwijderen.Caption = My.Resources.UIStrings.Verwijderen_s
        mnuEerste.Caption = My.Resources.UIStrings.Eerste_s
        mnuVorige.Caption = My.Resources.UIStrings.Vorige_s
        mnuVolgende.Caption = My.Resources.UIStrings.Volgende1
        mnuLaatste.Caption = My.Resources.UIStrings.Laatste_s
        btnWachtwoordVerwijderen.Caption = My.Resources.UIStrings.WachtwoordVerwijderen

        BarButtonItem15.Caption = My.Resources.UIStrings.BijgewerkteGegevensSynchroniseren
        BarButtonItem16.Caption = My.Resources.UIStrings.AllesOpnieuwSynchroniseren
        BarButtonItem17.Caption = My.Resources.UIStrings.ZelfcontroleVoorOnlineBoeken
        BarButtonItem11.Caption = My.Resources.UIStrings.BijgewerkteGegevensSynchroniseren
        BarButtonItem12.Caption = My.Resources.UIStrings.AllesSynchroniseren
        btnNieuweMap.Caption = My.Resources.UIStrings.NieuweMap
        btnVerwijderMap.Caption = My.Resources.UIStrings.VerwijderMap
        btnWijzigNaam.Caption = My.Resources.UIStrings.WijzigNaam
        btnNieuweAccommodatie.Caption = My.Resources.UIStrings.NieuweAccommodatie_s

        BarStaticItem2.Caption = My.Resources.UIStrings.Synchroniseren
        btnEindafrekening.Caption = My.Resources.UIStrings.BatchEindafrekeningen
        btnBrieven.Caption = My.Resources.UIStrings.Brieven
        btnNieuweActie.Caption = My.Resources.UIStrings.NieuweActie


        ' Ribbon pages and page groups expose Text, while bar items and tree columns use Caption,
        ' which is why both properties appear in this block.
        PrintPreviewRibbonPage1.Text = My.Resources.UIStrings.Afdrukvoorbeeld
        grpNavigatie.Text = My.Resources.UIStrings.Navigatie
        grpSync.Text = My.Resources.UIStrings.Synchroniseren
        RibbonPageGroup2.Text = My.Resources.UIStrings.Acties
        grpPlugins.Text = My.Resources.UIStrings.Plugins

        pgInstellingen.Text = My.Resources.UIStrings.Instellingen
        RibbonPageGroup5.Text = My.Resources.UIStrings.Opties
        pgBestand.Text = My.Resources.UIStrings.Bestand
        grpDatabase.Text = My.Resources.UIStrings.Database
        RibbonPage3.Text = My.Resources.UIStrings.Beeld
        grpNavigatieVenster.Text = My.Resources.UIStrings.Navigatievenster
        grpStijl.Text = My.Resources.UIStrings.Stijl
        grpItem.Text = My.Resources.UIStrings.Item
        cmbToonReserveringenVanaf.Caption = My.Resources.UIStrings.ReserveringenVanaf
        btnReserveringenImporteren.Caption = Garrofen.Dto.Resources.ResourceStrings.Import
        btnMailing.Caption = Garrofen.Dto.Resources.ResourceStrings.SendMail
        RibbonPageGroup6.Text = My.Resources.UIStrings.Acties
        btnOptimaliseren.Caption = Garrofen.Dto.Resources.ResourceStrings.Optimize
        ' The four language buttons each get their language name from the shared resource set, so
        ' these labels also follow the active UI culture.
        BarButtonItem25.Caption = Garrofen.Dto.Resources.ResourceStrings.Dutch
        BarButtonItem26.Caption = Garrofen.Dto.Resources.ResourceStrings.German
        BarButtonItem7.Caption = Garrofen.Dto.Resources.ResourceStrings.French
        BarButtonItem14.Caption = Garrofen.Dto.Resources.ResourceStrings.English
        RibbonPageGroup3.Text = Garrofen.Dto.Resources.ResourceStrings.Language
        btnLogout.Caption = Garrofen.Dto.Resources.ResourceStrings.Logout


    End Sub

    ''' <summary>
    ''' Acts only when the saved login name, lower-cased, equals one specific support account. For
    ''' that account it chooses a skin based on whether the current database is in AllowedDatabases.
    ''' Every other user keeps the current skin untouched.
    ''' </summary>
    Private Sub ColorTitleBar()
        If Not String.IsNullOrWhiteSpace(My.Settings.LoginUsername) AndAlso My.Settings.LoginUsername.ToLower() = "support@garrofen.nl" Then

            ' A database in AllowedDatabases gets the plain Basic skin. Any other database gets
            ' The Bezier skin with the Aquarelle palette, so the two cases look visibly different
            ' on screen.
            If AllowedDatabases.Contains(DatabaseController.DatabaseName) Then
                UserLookAndFeel.Default.SetSkinStyle("Basic", "")
            Else
                UserLookAndFeel.Default.SetSkinStyle("The Bezier", "Aquarelle")
            End If

            ' Forces the skin change to spread to the forms that are already open. Any exception
            ' is swallowed, so a failed refresh never interrupts the caller and the skin setting
            ' from above still stays in place.
            Try
                LookAndFeelHelper.ForceDefaultLookAndFeelChanged()
            Catch ex As Exception
                'fake exception because it is not a real error
            End Try

        End If


    End Sub

End Class
