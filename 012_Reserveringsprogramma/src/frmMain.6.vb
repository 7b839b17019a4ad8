' This part of the main ribbon form controls startup, the visibility gate and the opening of a
' database. The constructor builds the controls and keeps the form hidden while it sets icons and
' captions and reads the database file. It then requires a license, and only after that does it
' start the two timers and allow the form to show. SetVisibleCore enforces this through
' _allowSetVisible and the close flags. OpenNewDatabase pauses the timers, upgrades the database
' with retries, rebuilds and refreshes the controllers, logs the user in and sets module-dependent
' ribbon items. Its Finally block restarts the timers. Hidden key combinations switch the service
' endpoint and re-read the database file.
Imports System.Data.Entity
Imports System.IO
Imports System.Net.Http
Imports System.Runtime.ProfileOptimization
Imports System.Security.Cryptography
Imports System.Windows.Threading
Imports Garrofen
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers.ReportsController
Imports DevExpress.XtraPrinting.Native.Extensions

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of List(Of Garrofen.Data.Models.Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of Garrofen.Data.Models.ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress

    ''' <summary>
    ''' Maps a flag to a ribbon visibility: True gives Always and False gives Never. The
    ''' OnlyInCustomizing and OnlyInRuntime states are never produced.
    ''' </summary>
    Private Function GetVisibility(visible As Boolean) As DevExpress.XtraBars.BarItemVisibility
        If visible Then Return DevExpress.XtraBars.BarItemVisibility.Always

        Return DevExpress.XtraBars.BarItemVisibility.Never
    End Function

    ''' <summary>
    ''' WinForms routes every show or hide through here, including the first show of the main form.
    ''' The close flags win over everything, so a form flagged during construction closes instead of
    ''' appearing. Until _allowSetVisible is True, any request is forced to False, which keeps the
    ''' half-built form hidden even if something sets Visible = True early.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If _shouldCloseAfterInit OrElse varCloseApp Then
            Close()

            Return
        End If

        If _allowSetVisible Then
            MyBase.SetVisibleCore(value)

            Return
        End If

        MyBase.SetVisibleCore(False)
    End Sub
    ''' <summary>
    ''' Turns on multicore JIT with a profile stored in an AppCache folder next to the executing
    ''' assembly, creating the folder on first run. SetProfileRoot must come before StartProfile,
    ''' otherwise StartProfile does nothing.
    ''' </summary>
    Public Sub ActivateMultiCoreJit()
        Dim profileRoot As String = Path.Combine(Path.GetDirectoryName(Me.[GetType]().Assembly.Location), "AppCache")

        If Not Directory.Exists(profileRoot) Then Directory.CreateDirectory(profileRoot)

        SetProfileRoot(profileRoot)
        StartProfile("Startup.Profile")
    End Sub
    Public Sub New()
        Visible = False
        KeyPreview = True
        ' Marks construction in progress for other code. The Finally block clears the flag even
        ' when InitializeComponent or InitTree throws, although the exception still leaves the
        ' constructor.
        varInitialising = True

        ' Each of these statements touches a static member of an external library, so that
        ' assembly loads here during construction. Exists returns False for a Nothing section
        ' rather than throwing.
        Dim ch = Microsoft.Extensions.Primitives.StringSegmentComparer.OrdinalIgnoreCase
        Dim ex = Microsoft.Extensions.Configuration.ConfigurationExtensions.Exists(DirectCast(Nothing, Microsoft.Extensions.Configuration.IConfigurationSection))


        Dim s = System.IdentityModel.Tokens.Jwt.JsonExtensions.Serializer

        Try
            InitializeComponent()


            InitTree()

            ' Removes the expand and collapse entries from the context menus of all four
            ' navigation trees.
            treeReserveringen.OptionsMenu.ShowExpandCollapseItems = False
            TreeReports.OptionsMenu.ShowExpandCollapseItems = False
            treeStamgegevens.OptionsMenu.ShowExpandCollapseItems = False
            TreeOnderhoud.OptionsMenu.ShowExpandCollapseItems = False
        Finally
            varInitialising = False
        End Try

        ' Saves the skin and SVG palette to user settings on every style change. A blank skin name
        ' is skipped, so it never overwrites a stored style.
        AddHandler DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, Sub()
                                                                                    If Not String.IsNullOrWhiteSpace(DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName) Then
                                                                                        My.Settings.Stijl = DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName
                                                                                        My.Settings.PalleteName = DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSvgPaletteName
                                                                                    End If
                                                                                End Sub

        ActivateMultiCoreJit()

        btnFavUp.ImageOptions.SvgImage = My.Resources.svgImages.arrow_up
        btnAvsExport.ImageOptions.SvgImage = My.Resources.svgImages.box_out
        btnSetMaxstays.ImageOptions.SvgImage = My.Resources.svgImages.calendar_3
        btnAddToFavorites.ImageOptions.SvgImage = My.Resources.svgImages.heart
        bnRemoveFromFavorites.ImageOptions.SvgImage = My.Resources.svgImages.heart_broken
        btnFavDown.ImageOptions.SvgImage = My.Resources.svgImages.arrow_down
        BarButtonItem36.ImageOptions.SvgImage = My.Resources.svgImages.log
        btnspecialetekens.ImageOptions.SvgImage = My.Resources.svgImages.symbol_at
        reserveringenItem.ImageOptions.SvgImage = My.Resources.svgImages.spreadsheed_chart
        accommodatieItem.ImageOptions.SvgImage = My.Resources.svgImages.spreadsheed_chart
        extrakostenItem.ImageOptions.SvgImage = My.Resources.svgImages.spreadsheed_chart
        dagrapportageItem.ImageOptions.SvgImage = My.Resources.svgImages.spreadsheed_chart
        kostendagrapportageItem.ImageOptions.SvgImage = My.Resources.svgImages.spreadsheed_chart

        btnNieuweReview.ImageOptions.SvgImage = My.Resources.svgImages.star
        btnOptimaliseren.ImageOptions.SvgImage = My.Resources.svgImages.data_gear
        btnPrijzenControleren.ImageOptions.SvgImage = My.Resources.svgImages.clipboard_checks

        btnPrullenbak.ImageOptions.Image = My.Resources.Resources.recycle
        btnPrullenbak.ImageOptions.LargeImage = My.Resources.Resources.recycle1
        btnPrullenbak.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        BarSubItem4.ImageOptions.SvgImage = My.Resources.svgImages.graph_connection
        btnDatabaseRefresh.ImageOptions.SvgImage = My.Resources.svgImages.cloud_refresh

        ' The main user control is only created in OpenNewDatabase, so focus is set here only when
        ' it already exists.
        If varReserveringenAccommodaties IsNot Nothing Then
            ActiveControl = varReserveringenAccommodaties
        End If

        ' Most captions come from the localized resource strings; the Travelbase and channel log
        ' captions are fixed text.
        chkToegangSupportBarItem.Caption = Dto.Resources.ResourceStrings.GarrofenSupportAccess
        chkToegangSupport.OnText = Dto.Resources.ResourceStrings.OnText
        chkToegangSupport.OffText = Dto.Resources.ResourceStrings.OffText
        btnExtraVerkoop.Caption = Dto.Resources.ResourceStrings.AdditionalSales
        btnVerzamelfactuur.Caption = Dto.Resources.ResourceStrings.BulkInvoice
        btnICY.Caption = Dto.Resources.ResourceStrings.NoneExported
        btnDbVerversen.Caption = Dto.Resources.ResourceStrings.RefreshData
        btnTor.Caption = "Travelbase"
        btnCubilis.Caption = Dto.Resources.ResourceStrings.SyncCubilis
        btnSmartHotel.Caption = Dto.Resources.ResourceStrings.SyncSmartHotel
        btnBookingCom.Caption = Dto.Resources.ResourceStrings.SyncBookingCom
        btnAtLeisure.Caption = Dto.Resources.ResourceStrings.SyncAtLeisure
        btnNieuwReservering.Caption = Dto.Resources.ResourceStrings.NewBooking
        btnNieuwAccommodatie.Caption = Dto.Resources.ResourceStrings.NewAccommodation
        btnNieuwKenmerk.Caption = Dto.Resources.ResourceStrings.NewFacility
        btnNieuwKosten.Caption = Dto.Resources.ResourceStrings.NewExtraCosts
        btnNieuwKlant.Caption = Dto.Resources.ResourceStrings.NewGuest
        btnNieuweEigenaar.Caption = Dto.Resources.ResourceStrings.NewOwner
        btnNieuwDocument.Caption = Dto.Resources.ResourceStrings.NewDocument
        btnNieuweGebruiker.Caption = Dto.Resources.ResourceStrings.NewUser
        btnNieuwTouroperator.Caption = Dto.Resources.ResourceStrings.NewTouroperator
        btnNieuweActie.Caption = Dto.Resources.ResourceStrings.NewSpecialOffer
        btnPrijs.Caption = Dto.Resources.ResourceStrings.NewPrice
        btnNewRateplan.Caption = Dto.Resources.ResourceStrings.NewRateplan
        btnArrangement.Caption = Dto.Resources.ResourceStrings.NewArrangement
        btnVakanties.Caption = Dto.Resources.ResourceStrings.NewHoliday
        btnNieuweBetaalwijze.Caption = Dto.Resources.ResourceStrings.NewPaymentMethod
        btnNieuweBrief.Caption = Dto.Resources.ResourceStrings.NewLetter
        btnNieuweTaak.Caption = Dto.Resources.ResourceStrings.NewTask
        btnSmarthotelBeschikbaarheid.Caption = Dto.Resources.ResourceStrings.UpdateAvailability
        btnSmarthotelReserveringenOphalen.Caption = Dto.Resources.ResourceStrings.UpdateBookings
        btnSmarthotelPrijzenBijwerken.Caption = Dto.Resources.ResourceStrings.UpdatePrices
        btnChannelLog.Caption = "Channel log viewer"
        grpReserveringActies.Text = Dto.Resources.ResourceStrings.Reservations
        btnIndelingOptimaliseren.Caption = Dto.Resources.ResourceStrings.Rearrange

        ' In a remote desktop session the form is maximized instead of being placed at the
        ' position PositionProgram restores.
        If Not SystemInformation.TerminalServerSession Then
            PositionProgram()
        Else
            WindowState = FormWindowState.Maximized
            BringToFront()
        End If

        ReadDatabaseFile()

        ' If no license instance exists, the license dialog is shown. If there is still none
        ' afterwards, both close flags are set and the constructor returns before _allowSetVisible
        ' is set. The timers are then never started, and SetVisibleCore closes the form when it is
        ' first shown.
        If Not _shouldCloseAfterInit AndAlso LicentiecodeController.GetInstance() Is Nothing Then
            Using frm As New frmLicentiecode()
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog(Me)
            End Using

            If LicentiecodeController.GetInstance() Is Nothing Then
                varCloseLicentie = True
                _shouldCloseAfterInit = True
                Return
            End If
        End If

        ' The timers start only after the license check passes. OpenNewDatabase stops them while
        ' it works and restarts them afterwards.
        varUpdateCheck.Start()
        varDatabaseCheck.Start()
        WebBrowserHelper.EnsureBrowserEmulationEnabled("Reserveringsprogramma.exe", False)
        ' The gate must open before Visible = True, otherwise SetVisibleCore would force the form
        ' to stay hidden.
        _allowSetVisible = True
        Visible = True
    End Sub

    ''' <summary>
    ''' Ctrl+Alt+Shift with L, S or P switches the service endpoint to localhost, staging or
    ''' production. Each switch re-reads the database file so the connection follows the new
    ''' endpoint. Returning True consumes the key; all other keys go to the base class so normal
    ''' shortcuts keep working.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        If keyData = (Keys.Control Or Keys.Alt Or Keys.Shift Or Keys.L) Then
            GarrofenServices.SetToLocal()
            ReadDatabaseFile()
            MessageBox.Show(Me, "Switched GarrofenServices to localhost")

            Return True
        ElseIf keyData = (Keys.Control Or Keys.Alt Or Keys.Shift Or Keys.S) Then
            GarrofenServices.SetToStaging()
            ReadDatabaseFile()
            MessageBox.Show(Me, "Switched GarrofenServices to staging")

            Return True

        ElseIf keyData = (Keys.Control Or Keys.Alt Or Keys.Shift Or Keys.P) Then
            GarrofenServices.SetToProduction()
            ReadDatabaseFile()
            MessageBox.Show(Me, "Switched GarrofenServices to production")

            Return True

        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    ''' <summary>
    ''' Shows the login dialog modally and on top of other windows. Any result other than OK sets
    ''' the license-close flag, closes the form and then runs End, which stops the process
    ''' immediately. Callers therefore only ever continue with True.
    ''' </summary>
    Private Function DoLogin() As Boolean
        Using frm As New frmLogin()
            frm.StartPosition = FormStartPosition.CenterParent
            frm.TopLevel = True
            frm.TopMost = True
            If frm.ShowDialog(Me) <> DialogResult.OK Then
                varCloseLicentie = True
                Me.Close()
                End
                Return False
            End If
        End Using
        Return True
    End Function

    Private Sub OpenNewDatabase()
        ' Layout updates are suspended until EndControlUpdate in the Finally block. The wait form
        ' appears only once the form may be visible, so it never shows during constructor-time
        ' startup.
        ControlHelper.BeginControlUpdate(Me)
        If _allowSetVisible Then
            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
        End If

        Try
            ' Stopping the timers keeps their ticks from firing against a database that is halfway
            ' open. The Finally block restarts them even on failure.
            varDatabaseCheck.Stop()
            varUpdateCheck.Stop()

            ' checks counts failed attempts. Failures at checks 0, 1 and 2 each wait one second;
            ' the fourth failure, at checks 3, is rethrown. That gives four attempts and three
            ' seconds of waiting before the outer Catch reports the error and closes the form.
            Dim checks As Integer = 0
            While True
                Try
                    DatabaseController.UpgradeDatabaseIfneeded(False)
                    Exit While

                Catch ex As Exception
                    If checks < 3 Then
                        Threading.Thread.Sleep(1000)
                    Else
                        Throw
                    End If
                End Try
                checks += 1
            End While

            ' The park name is taken from the selected combo item. If EditValue is not a Park, the
            ' cast exception is swallowed; if the name is empty, the database name is used
            ' instead.
            Dim parknaam As String = ""
            Try
                parknaam = CType(cmbDatabases.EditValue, Park).Naam
            Catch ex As Exception
            End Try
            If String.IsNullOrEmpty(parknaam) Then
                parknaam = DatabaseController.DatabaseName
            End If

            ' The version is shown as Major.Minor.Build with Minor padded to two digits. For
            ' example, 5.3.120 becomes "5.03.120", followed by the database name.
            Text = String.Format(My.Resources.UIStrings.GarrofenReserveringenVersieX0X1, String.Format("{0}.{1:00}.{2}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build), DatabaseController.DatabaseName)

            ' Mailing is hidden when the Exact module is inactive. Nothing here shows it again on
            ' a later open.
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.Exact) Then
                btnMailing.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If


            ' The previous report controller is disposed before a new one is created, so
            ' ReFillReportsTree builds the reports tree from the newly opened database.
            _rapportController?.Dispose()
            _rapportController = Nothing
            _rapportController = New AnalyseBeheerController
            ReFillReportsTree()


            ' Two group controllers are created, one with False and one with True. The form
            ' subscribes to both through its IObserver implementations so it receives their view
            ' updates.
            varReserveringGroepBeheerController = New ReserveringGroepBeheerController(False)
            varReserveringGroepBeheerController.AddObserver(Me)

            varReserveringGroepObjectenBeheerController = New ReserveringGroepBeheerController(True)
            varReserveringGroepObjectenBeheerController.AddObserver(Me)

            ' LastDate is filled from settings only while it is unset, so a date chosen earlier in
            ' the session survives reopening a database.
            If ReserveringLijstController.LastDate = Nothing Then
                ReserveringLijstController.LastDate = My.Settings.ReserveringenVanaf
            End If
            ' The cached VAT rates, settings and costs are cleared so that values from the
            ' previous database are not reused.
            BtwPercentageBeheerController.ResetCache()
            InstellingenBeheerController.Reset()
            KostenLijstController.InstanceGet.ClearCache()

            ' Notifying with Nothing and CrudActie.None pushes a full refresh to every observer of
            ' each list. DatabaseOpen becomes True partway through, so the price list and the
            ' lists before it are notified while the flag still holds its earlier value.
            KlantLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            AccommodatieLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            ActieLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            KostenLijstController.InstanceGet.Notify()
            ReserveringLijstController.InstanceGet.Notify(Nothing, CrudActie.None)

            PrijsLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            DatabaseController.DatabaseOpen = True

            VakantieLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            TouroperatorLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            BetaalwijzeLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            GebruikerLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            ReserveringLayoutLijstController.InstanceGet.Notify(CType(Nothing, ReserveringLayoutLijstItem), CrudActie.None)
            LayoutBriefLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            ArrangementLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            ReviewLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            RateplanLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
            TaakDefinitieLijstController.InstanceGet.Notify(Nothing, CrudActie.None)

            ' Login runs when Ctrl is held or the database requires it. The current user, or a
            ' default administrator entry if there is none, is first tried silently with the
            ' decrypted stored password. Holding Ctrl, or a failed silent login, opens the dialog.
            ' Cancelling the dialog ends the process; the Return below still runs the Finally
            ' block.
            If My.Computer.Keyboard.CtrlKeyDown OrElse GebruikerBeheerController.NeedsLogin() Then
                Dim user As Garrofen.Data.Models.Gebruiker = New Garrofen.Data.Models.Gebruiker With {.Naam = "Beheerder", .Wachtwoord = ""}
                If GebruikerBeheerController.CurrentUser IsNot Nothing Then
                    user = GebruikerBeheerController.CurrentUser
                End If

                Dim wachtwoord = Garrofen.[Shared].Cryptography.Decrypt(user.Wachtwoord, Nothing)

                If My.Computer.Keyboard.CtrlKeyDown OrElse Not GebruikerBeheerController.SetLogin(user.Naam, wachtwoord) Then
                    If Not DoLogin() Then
                        Return
                    End If
                End If
            End If

            ' The main user control is created only once and reused across database switches. It
            ' is docked into the right-hand panel and starts hidden.
            If varReserveringenAccommodaties Is Nothing Then
                varReserveringenAccommodaties = New usrReserveringenAccommodaties
                varReserveringenAccommodaties.Dock = DockStyle.Fill
                varReserveringenAccommodaties.Visible = False
                SplitContainerControl1.Panel2.Controls.Add(varReserveringenAccommodaties)
            End If

            ' Clears the facility tab of the accommodation view, if it exists, so controls from
            ' the previous database do not remain.
            varAccommodaties?.AccommodatieControl?.tabKenmerken?.Controls?.Clear()

            ' Reloads the alerts, downloaded bookings, price management and channel log from the
            ' newly opened database.
            varReserveringenAccommodaties.usrAlerts.FillTree()
            varReserveringenAccommodaties.usrDownloadReserveringen.FillTree()
            varReserveringenAccommodaties._prijzenBeheer.OpenNewDatabase()
            varReserveringenAccommodaties._channelLog.Load()

            treeReserveringen.ExpandAll()
            treeStamgegevens.ExpandAll()

            ' Clearing the focus first makes MoveFirst register as a focus change, even if the
            ' first node was already focused.
            treeReserveringen.FocusedNode = Nothing
            treeReserveringen.MoveFirst()

            ' Clears the reservation group from the previous database.
            varReserveringenAccommodaties.ReservationGroup = Nothing

            ActiveControl = varReserveringenAccommodaties

            ' The logged-in user's name is appended after the title set above.
            If GebruikerBeheerController.CurrentUser IsNot Nothing Then
                Text &= " | " & GebruikerBeheerController.CurrentUser.Naam
            End If

            ' The analysis group needs both the classic permission and the V2 permission.
            grpAnalyse.Visible = GebruikerBeheerController.ActieToegestaan("Planbord.Analyse") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Analysis")

            ' Each channel button is re-evaluated on every open, so a module that is no longer
            ' licensed hides its button again.
            If LicentiecodeController.IsModuleActive(GarrofenModule.Tor) Then
                btnTor.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                btnTor.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
                btnCubilis.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                btnCubilis.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) Then
                btnSmartHotel.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                btnSmartHotel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.AtLeisure) Then
                btnAtLeisure.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                btnAtLeisure.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.BookingCom) Then
                btnBookingCom.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                btnBookingCom.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.Webhotelier) Then
                btnWebhotelier.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                btnWebhotelier.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.AirBnb) Then
                btnAirbnb.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                btnAirbnb.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            prijsNode.Visible = True

            ' Holding Shift while a database opens reveals this button. It is never hidden here,
            ' so it stays visible for the rest of the session.
            If My.Computer.Keyboard.ShiftKeyDown Then
                btnICY.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If

            ' These Exact-dependent nodes are hidden when the module is inactive, and this method
            ' never makes them visible again.
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.Exact) Then
                accommodatieAangifteCBSNode.Visible = False
                accommodatieBezettinggraadNode.Visible = False
                gebruikerNode.Visible = False
                bezettingsOverzichtNode.Visible = False
            End If

            ' Clears the remembered analysis selections so they are not carried over to the new
            ' database.
            My.Settings.LastAnalyseReserveringen = ""
            My.Settings.LastAnalsyeKosten = ""
            My.Settings.LastAnalyeDag = ""
            My.Settings.LastAnalsyeAccommodaties = ""

            InitLicence()

        Catch ex As Exception
            ' Shows the full exception text and sets varCloseApp, so SetVisibleCore also closes
            ' the form if anything tries to show it, and then closes the form.
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetIsNietGeluktOmDeDatabaseTeOpenenWiltUDe & Environment.NewLine & Environment.NewLine & " Fout:" & ex.ToString, "Opnieuw proberen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            varCloseApp = True
            Close()
        Finally
            ' Runs on success, on failure and on the early return after login. It undoes the timer
            ' stop, the layout suspension and the wait form from the start of the method.
            varDatabaseCheck.Start()
            varUpdateCheck.Start()
            ControlHelper.EndControlUpdate(Me)
            SplashScreenManager.CloseForm(False)
        End Try
    End Sub

    Public IsDragging As Boolean = False

    Public AllowedDatabases As New List(Of String) From {
        "demodatabase1",
        "demodatabase2",
        "demodatabase3"
    }

    ''' <summary>
    ''' Starts as False so SetVisibleCore keeps the form hidden until the constructor has passed the
    ''' license check.
    ''' </summary>
    Private _allowSetVisible As Boolean = False
    Private _ignoreCounter As Integer = 0
    ''' <summary>
    ''' A single HttpClient per form instance, created with the form and reused for its lifetime.
    ''' </summary>
    Private ReadOnly _httpClient As New HttpClient
End Class
