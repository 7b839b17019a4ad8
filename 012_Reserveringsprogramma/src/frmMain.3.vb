' Builds the report navigation tree and signs the user in to get the list of databases ("parks")
' the form can open. ReFillReportsTree rebuilds the tree from empty, putting report nodes under
' category roots and pairing them with an AnalyseType through FillNodeAndSetTag. ReadDatabaseFile
' drives startup: it hides the database picker, runs the interactive sign-in through Login and
' GetClient, stores the token on GarrofenServices, asks for the database list and hands it to
' AfterLogin. AfterLogin turns each returned database into a Park, fills the picker with them and
' preselects one. When no park is available it sets the two close flags instead of showing the
' picker.
Option Compare Text

Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraReports.Parameters
Imports System.Threading
Imports Garrofen.Data.Models
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Dto.Resources
Imports Garrofen.Dto.Responses
Imports DevExpress.Utils.MVVM
Imports Auth0.OidcClient
Imports IdentityModel.OidcClient
Imports IdentityModel.OidcClient.Browser

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress

    ''' <summary>
    ''' Clearing first makes the method repeatable, so each call rebuilds the whole tree instead of
    ''' adding duplicates. BeginUnboundLoad and the EndUnboundLoad at the end batch all the appends,
    ''' so the tree is not redrawn for every node.
    ''' </summary>
    Private Sub ReFillReportsTree()
        TreeReports.ClearNodes()
        TreeReports.BeginUnboundLoad()
        ' Called after clearing and before the first category, so any root nodes it appends come
        ' ahead of the report categories.
        FillFavorites()
        ' Category roots pass -1 as the parent id, which puts them at the top level. Report nodes
        ' below pass the root's Id, image index 1 for both the normal and the selected state, and
        ' -1 for no state image.
        rapportKlantenNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Klanten}, -1)
        klantenAdressenlijstNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Adressenlijst}, rapportKlantenNode.Id, 1, 1, -1)
        ' In this pattern each report node is kept in a form field and passed to FillNodeAndSetTag
        ' with its AnalyseType, which ties the node to the report it stands for.
        FillNodeAndSetTag(klantenAdressenlijstNode, AnalyseType.KlantenAdressenlijst)
        klantenAankomstlijstNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.AankomstlijstKlanten}, rapportKlantenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(klantenAankomstlijstNode, AnalyseType.KlantenAankomstlijst)
        klantenVertreklijstNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.VertreklijstKlanten}, rapportKlantenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(klantenVertreklijstNode, AnalyseType.KlantenVertreklijst)
        klantenAanwezigheidslijstNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Aanwezigheidslijst}, rapportKlantenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(klantenAanwezigheidslijstNode, AnalyseType.KlantenAanwezigdheidslijst)
        reserveringenNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Reserveringen}, -1)

        reserveringenAlleNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.AlleReserveringen}, reserveringenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenAlleNode, AnalyseType.ReserveringenAlle)

        reserveringenOpenstaandNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Openstaand}, reserveringenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenOpenstaandNode, AnalyseType.ReserveringenOpenstaand)

        reserveringenOpenstaandMetAanbetalingNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.OpenstaandMetAanbetaling}, reserveringenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(
            reserveringenOpenstaandMetAanbetalingNode,
            AnalyseType.ReserveringenOpenstaandMetAanbetaling)

        reserveringenZonderAanbetalingenNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.OpenstaandZonderAanbetaling}, reserveringenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(
            reserveringenZonderAanbetalingenNode,
            AnalyseType.ReserveringenZonderAanbetalingen)

        reserveringenVervallenAanbetalingenNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.VervallenAanbetalingen}, reserveringenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenVervallenAanbetalingenNode, AnalyseType.ReserveringenVervallenAanbetalingen)

        reserveringenVervallenRestbetalingenNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.VervallenRestbetalingen}, reserveringenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenVervallenRestbetalingenNode, AnalyseType.ReserveringenVervallenRestbetalingen)


        reserveringennietGefactureerdNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.NietGefactureerd}, reserveringenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringennietGefactureerdNode, AnalyseType.ReserveringenNietGefactureerd)

        reserveringenFacturenNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Facturen}, -1)

        reserveringenFacturenAlleNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.AlleFacturen}, reserveringenFacturenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenFacturenAlleNode, AnalyseType.ReserveringenFacturenAlle)

        reserveringenFacturenOpenstaandNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Openstaand}, reserveringenFacturenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenFacturenOpenstaandNode, AnalyseType.ReserveringenFacturenOpenstaand)


        reserveringenFacturenVervallenNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Vervallen}, reserveringenFacturenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenFacturenVervallenNode, AnalyseType.ReserveringenFacturenVervallen)

        reserveringenFacturenGefactureerdeKostenNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.GefactureerdeKosten}, reserveringenFacturenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenFacturenGefactureerdeKostenNode, AnalyseType.ReserveringenFacturenGefactureerdeKosten)

        ' The caption joins two resource strings with a fixed " per ", so only the two resource
        ' parts follow the resource language.
        reserveringenFacturenGefactureerdeKostenPerGroupNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.GefactureerdeKosten & " per " & My.Resources.UIStrings.Groep}, reserveringenFacturenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenFacturenGefactureerdeKostenPerGroupNode, AnalyseType.ReserveringenFacturenGefactureerdeKostenPerGroup)

        reserveringenGeboektUitKassaNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.GeboektVanuitDeKassa}, reserveringenFacturenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(reserveringenGeboektUitKassaNode, AnalyseType.GeboektVanuitKassa)

        rapportaAccommodatieNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Accommodaties}, -1)

        accommodatieWissellijstNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Wissellijst}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(accommodatieWissellijstNode, AnalyseType.AccommodatieWissellijst)

        accommodatieWissellijstVanTotNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.WissellijstVanTot}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(accommodatieWissellijstVanTotNode, AnalyseType.AccommodatieWissellijstVanTot)


        accommodatieSchoonmaaklijstVertrekNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Schoonmaaklijst}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(accommodatieSchoonmaaklijstVertrekNode, AnalyseType.AccommodatieSchoonmaaklijstVertrek)

        accommodatieSchoonmaaklijstAankomstNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.SchoonmaaklijstOpAankomstdatum}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(
            accommodatieSchoonmaaklijstAankomstNode, AnalyseType.AccommodatieSchoonmaaklijstAankomst)

        accommodatieSchoonmaaklijstNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.SchoonmaaklijstAcommodaties}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(accommodatieSchoonmaaklijstNode, AnalyseType.AccommodatieSchoonmaaklijst)

        accommodatieBezettinggraadNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Bezettingsgraad}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(accommodatieBezettinggraadNode, AnalyseType.AccommodatieBezettinggraad)

        accommodatieToeristenbelastingnode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.AangifteToeristenbelasting}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(accommodatieToeristenbelastingnode, AnalyseType.AccommodatieToeristenbelasting)

        accommodatieToeristenbelastingUitgebreidnode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.AangifteToeristenbelasting & " uitgebreid"}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(accommodatieToeristenbelastingUitgebreidnode, AnalyseType.AccommodatieToeristenbelastingV2)

        schoonmaakLijstHotelnode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.SchoonmaaklijstHotel},
            rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(schoonmaakLijstHotelnode, AnalyseType.SchoonmaakLijstHotel)

        kostenNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Kosten}, -1)

        aankomstKostenLijst = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Uitgiftelijst},
            kostenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(aankomstKostenLijst, AnalyseType.AankomstKostenLijst)

        vertrekKostenLijst = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Ophaallijst},
            kostenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(vertrekKostenLijst, AnalyseType.VertrekKostenLijst)

        voorraadKostenLijst = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.UitstaandeVoorraad},
            kostenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(voorraadKostenLijst, AnalyseType.KostenVoorraad)

        uitstaandeKostenLijst = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.UitstaandeKosten},
            kostenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(uitstaandeKostenLijst, AnalyseType.KostenUitstaand)

        uitstaandeKostenLijstV2 = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.UitstaandeKostenV2},
            kostenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(uitstaandeKostenLijstV2, AnalyseType.KostenUitstaandV2)

        takenNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Taken}, -1)

        taaklijstNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Takenlijst},
            takenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(taaklijstNode, AnalyseType.Takenlijst)

        ' This node is appended after the task category but names the accommodation root as its
        ' parent. It therefore appears among the accommodation reports, right after the hotel
        ' cleaning list, because children keep their append order.
        accommodatieAangifteCBSNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.AangifteCBS}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(accommodatieAangifteCBSNode, AnalyseType.AccommodatieAangifteCBS)

        ' Appended without a field or a FillNodeAndSetTag call. Its visibility follows whether the
        ' Talrora licence module (the plug-in that brings repAantalVerhuringen) is active, and it stays in the tree while hidden.
        TreeReports.AppendNode(New Object() {My.Resources.UIStrings.AantalVerhuringen1}, rapportaAccommodatieNode.Id, 1, 1, -1).Visible =
            LicentiecodeController.IsModuleActive(GarrofenModule.Talrora)


        bezettingsOverzichtNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Bezettingsoverzicht1}, rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(bezettingsOverzichtNode, AnalyseType.BezettingsOverzicht)

        boekingstandNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Boekingstand},
            rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(boekingstandNode, AnalyseType.Boekingstand)

        ' Several captions from here on are literal strings rather than resource entries, so they
        ' do not change with the UI resources.
        huurstandNode = TreeReports.AppendNode(New Object() {"Huurstand"},
            rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(huurstandNode, AnalyseType.HuurStand)

        pickupNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Pickup},
            rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(pickupNode, AnalyseType.Pickup)
        targetspertypeNode = TreeReports.AppendNode(New Object() {"Targets per type"},
            rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(targetspertypeNode, AnalyseType.TargetsPerType)
        omzetVerloopNode = TreeReports.AppendNode(New Object() {"Huurverloop"},
            rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(omzetVerloopNode, AnalyseType.OmzetVerloop)
        omzetVerloopExtraNode = TreeReports.AppendNode(New Object() {"Extra kosten verloop"},
            rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(omzetVerloopExtraNode, AnalyseType.OmzetVerloopExtra)

        omzetOverzichtNode = TreeReports.AppendNode(New Object() {ResourceStrings.OmzetOverzicht},
            rapportaAccommodatieNode.Id, 1, 1, -1)
        FillNodeAndSetTag(omzetOverzichtNode, AnalyseType.OmzetOverzicht)

        rapportEigenarenNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Eigenaren}, -1)

        eigenarenAdressenlijstNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Adressenlijst}, rapportEigenarenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(eigenarenAdressenlijstNode, AnalyseType.EigenarenAdressenlijst)

        eigenarenEindafrekeningenNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Eindafrekeningen}, rapportEigenarenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(eigenarenEindafrekeningenNode, AnalyseType.EigenarenEindafrekeningen)

        eigenarenOmzetNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.OmzetEigenaren},
            rapportEigenarenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(eigenarenOmzetNode, AnalyseType.EigenarenOmzet)

        eigenarenEigenGebruikNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.EigenarenEigenGebruik}, rapportEigenarenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(eigenarenEigenGebruikNode, AnalyseType.EigenarenEigengebruik)

        betalingenNode = TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Betalingen}, -1)

        betalingenAlleNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.AlleBetalingen}, betalingenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(betalingenAlleNode, AnalyseType.BetalingenAlle)
        betalingenPerdagNode = TreeReports.AppendNode(New Object() {ResourceStrings.PaymentsPerDay},
            betalingenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(betalingenPerdagNode, AnalyseType.BetalingenPerDag)

        betalingenExportNode =
            TreeReports.AppendNode(New Object() {My.Resources.UIStrings.Teexporterenbetalingen}, betalingenNode.Id, 1, 1, -1)
        FillNodeAndSetTag(betalingenExportNode, AnalyseType.BetalingenExport)
        TreeReports.EndUnboundLoad()
        ' Runs after EndUnboundLoad, so the finished tree opens with every category expanded.
        TreeReports.ExpandAll()
    End Sub


    ''' <summary>
    ''' Returns the sign-in result synchronously. LoginAsync runs on a new thread whose apartment is
    ''' set to STA before Start, as SetApartmentState requires, which gives the client's browser
    ''' window the single-threaded apartment that Windows UI components expect. The caller then
    ''' blocks on result.Task.Result until that thread calls SetResult.
    ''' </summary>
    Function Login() As IdentityModel.OidcClient.LoginResult
        Dim result = New TaskCompletionSource(Of IdentityModel.OidcClient.LoginResult)()
        Dim loginThread As New Thread(
            Sub()
                ' Blocking with .Result keeps the worker thread alive until the login task
                ' finishes, so the result is handed over from this thread.
                Dim loginResult = GetClient().LoginAsync().Result
                result.SetResult(loginResult)
            End Sub)
        loginThread.SetApartmentState(ApartmentState.STA)
        loginThread.Start()
        Return result.Task.Result
    End Function

    Private Shared Function GetClient() As Auth0Client
        ' The offline_access scope asks the OpenID Connect provider for a refresh token, which
        ' ReadDatabaseFile keeps in _refreshToken. MaxAge is sent as the max_age limit on how long
        ' ago the user last authenticated. It is 256 days when LoginOpslaan is set, so an earlier
        ' session can be reused, and zero otherwise, which asks for a fresh sign-in. Leeway allows
        ' one day of clock difference when token times are checked. The sign-in window is 600 by
        ' 768 pixels, scaled for the screen by PixelsToScreen.
        Dim options As New Auth0ClientOptions With {
            .Domain = "login.example",
            .ClientId = "YOUR_AUTH0_CLIENT_ID",
            .PostLogoutRedirectUri = "https://login.example/mobile",
            .RedirectUri = "https://login.example/mobile",
            .Scope = "offline_access",
            .Browser = New Auth0Browser("Inloggen",
                                        Garrofen.Utils.DrawingUtils.PixelsToScreen(600),
                                        Garrofen.Utils.DrawingUtils.PixelsToScreen(768),
                                        "",
                                        ""),
            .MaxAge = If(My.Settings.LoginOpslaan,
                         TimeSpan.FromDays(256),
                         TimeSpan.Zero),
            .Leeway = TimeSpan.FromDays(1)
        }

        Return New Auth0Client(options)
    End Function

    Private Sub ReadDatabaseFile()
        ' The picker stays hidden unless a non-empty list of parks is loaded; AfterLogin or the
        ' file branch shows it again.
        cmbDatabases.Visibility = BarItemVisibility.Never

        Try
            Dim openingsPad = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Garrofen\Connections.xml"
            ' cmb is the search lookup editor behind cmbDatabases. Filling its DataSource and
            ' setting cmbDatabases.EditValue are two sides of the same picker.
            Dim cmb = CType(cmbDatabases.Edit, RepositoryItemSearchLookUpEdit)

            ' park is left unassigned here. AfterLogin receives it only as a working variable and
            ' assigns a new Park for each database.
            Dim park As Park
            Dim parken = New List(Of Park)()

            Try
                File.Exists(openingsPad)
            Catch ex As Exception

            End Try


            Const ReadFromFile As Boolean = False
            If Not ReadFromFile Then
                chkToegangSupportBarItem.Visibility = BarItemVisibility.Always
                ' Stays Nothing when sign-in fails, and AfterLogin then adds no parks.
                Dim loginResponse As DoLoginResponse = Nothing
                chkIngelogdBlijven.Visibility = BarItemVisibility.Always
                Dim loginResult = Login()
                ' A missing or failed login sets both close flags. AfterLogin is still called,
                ' finds no parks and sets them again, so the picker stays hidden.
                If loginResult Is Nothing OrElse loginResult.IsError Then
                    varCloseApp = True
                    _shouldCloseAfterInit = True
                Else
                    ' The access token is kept on GarrofenServices for later service calls. It is
                    ' also passed to DoLogin, whose response carries the database list.
                    GarrofenServices.AccessToken = loginResult.AccessToken
                    ' The email claim of the signed-in user is preferred. When the user or the
                    ' claim is absent, the saved LoginUsername is used.
                    GarrofenServices.LoginName = If(loginResult.User?.FindFirst("email")?.Value, My.Settings.LoginUsername)
                    ' A refresh token can be present because GetClient requests the offline_access
                    ' scope.
                    _refreshToken = loginResult.RefreshToken
                    loginResponse = GarrofenServices.DoLogin(loginResult.AccessToken)
                End If
                ' Called in both outcomes, so the support toggle, the stay-signed-in checkbox and
                ' the picker are set up by the same code.
                AfterLogin(cmb, park, parken, loginResponse)

            Else
                chkToegangSupportBarItem.Visibility = BarItemVisibility.Never
                Dim doc = New Xml.XmlDocument()
                ' With XmlResolver set to Nothing, the document does not resolve external entities
                ' or DTDs while loading.
                doc.XmlResolver = Nothing
                doc.Load(openingsPad)

                Dim nodes = doc.SelectNodes("Parken/Park")

                Dim hasChanges As Boolean

                For Each node As Xml.XmlNode In nodes
                    park = New Park()
                    ' Each Park element needs Naam, IsWindowsAuthenticatie, Server and Database
                    ' children. If one is missing, SelectSingleNode returns Nothing and the
                    ' InnerText access throws, which ends in the outer Catch.
                    park.Naam = node.SelectSingleNode("Naam").InnerText
                    park.IsWindowsAuthenticatie = CBool(node.SelectSingleNode("IsWindowsAuthenticatie").InnerText)
                    park.Server = node.SelectSingleNode("Server").InnerText
                    park.Database = node.SelectSingleNode("Database").InnerText

                    If node.Attributes("OpenenBijStarten") IsNot Nothing Then
                        park.OpenenBijStarten = CBool(node.Attributes("OpenenBijStarten").Value)
                    End If

                    If node.SelectSingleNode("Login") IsNot Nothing Then
                        park.Login = node.SelectSingleNode("Login").InnerText
                    End If

                    ' A non-blank plain Wachtwoord is moved into an encrypted Password element,
                    ' created if absent, and the plain text is blanked. hasChanges then makes the
                    ' file be saved after the loop.
                    If node.SelectSingleNode("Wachtwoord") IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(node.SelectSingleNode("Wachtwoord").InnerText) Then
                        park.Wachtwoord = node.SelectSingleNode("Wachtwoord").InnerText
                        node.SelectSingleNode("Wachtwoord").InnerText = ""
                        If (node.SelectSingleNode("Password") Is Nothing) Then node.AppendChild(doc.CreateNode(Xml.XmlNodeType.Element, "Password", ""))
                        node.SelectSingleNode("Password").InnerText = Garrofen.Shared.Cryptography.Encrypt(park.Wachtwoord, Nothing)
                        hasChanges = True
                    End If

                    ' Whenever a Password element exists, the park gets its decrypted value,
                    ' whether that value was just moved or was already stored encrypted.
                    If node.SelectSingleNode("Password") IsNot Nothing Then
                        park.Wachtwoord = Garrofen.Shared.Cryptography.Decrypt(node.SelectSingleNode("Password").InnerText, Nothing)
                    End If

                    parken.Add(park)
                Next
                cmb.DataSource = parken
                If hasChanges Then doc.Save(openingsPad)

                cmb.PopulateViewColumns()

                For i = cmb.PopupView.Columns.Count - 1 To 0 Step -1
                    If cmb.PopupView.Columns(i).FieldName <> "Naam" Then
                        cmb.PopupView.Columns.Remove(cmb.PopupView.Columns(i))
                    End If
                Next

                Dim opengegaan = False
                For Each parkUit As Park In parken
                    If parkUit.OpenenBijStarten Then
                        cmbDatabases.EditValue = parkUit
                        opengegaan = True
                    End If
                Next

                If opengegaan = False Then
                    If parken.Count > 0 Then
                        cmbDatabases.EditValue = parken(0)
                    Else
                        varCloseApp = True
                        _shouldCloseAfterInit = True
                    End If
                End If

                If parken.Count > 0 Then
                    cmbDatabases.Visibility = BarItemVisibility.Always
                End If
            End If
        Catch ex As Exception
            ' Any exception during sign-in, file reading or park setup ends here and its full text
            ' is shown in a message box. The close flags are not set on this path.
            MessageBox.Show(Me, ex.ToString())
        End Try
    End Sub
    Private Sub AfterLogin(combo As RepositoryItemSearchLookUpEdit, park As Park, parken As List(Of Park), loginResult As DoLoginResponse)
        ' When called from another thread, the method re-invokes itself through Invoke with the
        ' same arguments and returns. This way the controls below are touched only on the thread
        ' that owns them.
        If InvokeRequired Then Invoke(Sub() AfterLogin(combo, park, parken, loginResult)) : Return

        If loginResult IsNot Nothing Then
            ' Each database in the login response becomes one Park, and the incoming park argument
            ' is overwritten each time. The connection string arrives encrypted. After Decrypt,
            ' SqlConnectionStringBuilder parses it: the server comes from DataSource and the SQL
            ' login from UserID and Password. The database name comes from response.Name rather
            ' than from the connection string, and Windows authentication is switched off for each
            ' such park.
            For Each response In loginResult.Databases
                park = New Park
                park.Naam = response.DisplayName
                Dim connectionStringBuilder = New SqlClient.SqlConnectionStringBuilder(Garrofen.Shared.Cryptography.Decrypt(response.ConnectionString, Nothing))
                park.Server = connectionStringBuilder.DataSource
                park.IsWindowsAuthenticatie = False
                park.Database = response.Name
                park.Login = connectionStringBuilder.UserID
                park.Wachtwoord = connectionStringBuilder.Password
                ' The licence code also arrives encrypted and is stored decrypted; the database id
                ' and enabled flags are copied as they are.
                park.Licentiecode = Garrofen.Shared.Cryptography.Decrypt(response.LicentieCode, Nothing)
                park.DatabaseId = response.ID
                park.EnabledFlags = response.EnabledFlags
                parken.Add(park)

            Next
        End If


        ' The support access toggle is shown when the saved login name matches a fixed support
        ' account. The setting is lower-cased, and under Option Compare Text the comparison is
        ' case-insensitive anyway. It checks the saved setting, not the login name taken from the
        ' token.
        If (Not String.IsNullOrWhiteSpace(My.Settings.LoginUsername) AndAlso My.Settings.LoginUsername.ToLower() = "support@provider.example") Then
            chkToegangSupportBarItem.Visibility = BarItemVisibility.Always
        End If
        ' Reflects the saved LoginOpslaan setting, the same one GetClient uses to choose MaxAge.
        chkIngelogdBlijven.Checked = My.Settings.LoginOpslaan
        combo.DataSource = parken

        ' PopulateViewColumns creates a popup column for each Park property, and the backward loop
        ' then removes every column except Naam. Walking down from the last index keeps removals
        ' from shifting columns not yet visited. With Naam, Server and Database, i=2 removes
        ' Database, i=1 removes Server and i=0 keeps Naam. The FieldName test is case-insensitive
        ' because of Option Compare Text.
        combo.PopulateViewColumns()

        For i = combo.PopupView.Columns.Count - 1 To 0 Step -1
            If combo.PopupView.Columns(i).FieldName <> "Naam" Then
                combo.PopupView.Columns.Remove(combo.PopupView.Columns(i))
            End If
        Next

        ' The loop does not stop at the first match, so when several parks have OpenenBijStarten
        ' set, the last one is selected. This method never sets that flag on the parks it builds.
        Dim opengegaan = False
        For Each parkUit As Park In parken
            If parkUit.OpenenBijStarten Then
                cmbDatabases.EditValue = parkUit
                opengegaan = True
            End If
        Next


        ' Without a flagged park, the first park is selected. With no parks at all, both close
        ' flags are set instead.
        If opengegaan = False Then
            If parken.Count > 0 Then
                cmbDatabases.EditValue = parken(0)
            Else
                varCloseApp = True
                _shouldCloseAfterInit = True
            End If
        End If

        ' The picker hidden by ReadDatabaseFile is shown only when at least one park exists.
        If parken.Count > 0 Then
            cmbDatabases.Visibility = BarItemVisibility.Always
        End If
    End Sub

End Class
