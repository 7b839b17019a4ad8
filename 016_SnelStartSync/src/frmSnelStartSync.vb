' Exports invoices, customers and payments from the reservation database to SnelStart or Exact, or
' lets the user pick a SnelStart administration and store its connection settings. The
' parameterless constructor builds the Unity container itself and reads the encrypted connection
' string from the command line. The other constructors rely on the container and connection
' already being set up. When the form is shown, it either runs Synchroniseren or hides itself and
' runs WijzigSnelStartInstellingen. Synchroniseren routes controller progress through varDelegate
' into UpdateControls, which sets _hasErrors on a failed status; that flag decides the failure
' text shown at the end.
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Sync
Imports Garrofen.Shared
Imports Garrofen.Shared.Interfaces
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports ExactOnline.Client.Sdk
Imports ExactOnline.Client.Sdk.Delegates
Imports Unity
Public Class frmSnelStartSync
    ''' <summary>
    ''' Signature of UpdateControls, so progress events and the error path can reach it through
    ''' varDelegate.
    ''' </summary>
    Public Delegate Sub UpdateView(ByVal args As ProgressChangedEventArgs)
    ''' <summary>
    ''' Stays Nothing until Synchroniseren assigns UpdateControls, so it must be set before a
    ''' controller raises ProgressChanged.
    ''' </summary>
    Public varDelegate As UpdateView
    Private _selectAdmin As Boolean = False
    Private _isExact As Boolean = False
    ''' <summary>
    ''' Cleared at the start of each Synchroniseren, set by UpdateControls on a failed status, and
    ''' read once the sync has finished.
    ''' </summary>
    Private _hasErrors As Boolean

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Any setup error only shows a message box and the form still opens; a missing first
        ' argument, for example, leaves the connection string unset.
        Try
            ' Add any initialization after the InitializeComponent() call.
            'setup the container
            Garrofen.Shared.Container.RootContainer = New Unity.UnityContainer()
            Garrofen.Shared.Container.RootContainer.AddExtension(New Unity.Diagnostic)

            'Configureer de DI container
            Dim configurations As New List(Of IConfigureUnity)
            configurations.Add(New Garrofen.Data.DIContainerConfiguration)
            configurations.Add(New Garrofen.Messaging.DIContainerConfiguration)
            configurations.Add(New Garrofen.Business.DIContainerConfiguration)
            ' ContainerControlledLifetimeManager gives one shared instance per container; this is
            ' why the connection string set on the resolved IHaveConnectionString is seen by every
            ' later resolve.
            Garrofen.Shared.Container.RootContainer.RegisterType(Of Garrofen.Data.Interfaces.IProvideCurrentUser, Garrofen.ReserveringsProgramma.Controllers.CurrentUser)(New Unity.Lifetime.ContainerControlledLifetimeManager)
            Garrofen.Shared.Container.RootContainer.RegisterType(Of ServiceStack.Caching.ICacheClient, ServiceStack.Caching.MemoryCacheClient)(New Unity.Lifetime.ContainerControlledLifetimeManager)
            Garrofen.Shared.Container.RootContainer.RegisterType(Of IProvideHttpContextEntry, NullProvideHttpContextEntry)(New Unity.Lifetime.ContainerControlledLifetimeManager)
            Garrofen.Shared.Container.RootContainer.RegisterType(Of IHaveConnectionString, CurrentConnection)(New Unity.Lifetime.ContainerControlledLifetimeManager)
            ' Transient, so each resolve creates a new ReserveringBeheerController.
            Garrofen.Shared.Container.RootContainer.RegisterType(Of IReserveringBeheerController, ReserveringBeheerController)(New Unity.Lifetime.TransientLifetimeManager)
            Garrofen.Shared.Container.RootContainer.RegisterType(Of IDeliverQueueCommand, NullDeliverQueueCommand)(New Unity.Lifetime.ContainerControlledLifetimeManager)
            ' The module configurations run after the direct registrations, so a module
            ' registering the same interface replaces the mapping made above.
            For Each varConfiguration In configurations
                varConfiguration.Configure(Garrofen.Shared.Container.RootContainer)
            Next

            'Haal db + database gegevens uit commandline args
            Dim varArgs As String() = Environment.GetCommandLineArgs()

            DatabaseController.ConnectionString = Cryptography.Decrypt(varArgs(1))

            ' Only the second user argument is checked, and the comparison is exact and
            ' case-sensitive: "selectadmin" chooses settings mode, "--exact" the Exact export, and
            ' anything else the SnelStart export.
            If (varArgs.Length > 2) Then
                _selectAdmin = varArgs(2) = "selectadmin"
                _isExact = varArgs(2) = "--exact"
            End If

            ' Runs after the configuration loop, so the singleton being resolved is the one the
            ' other registrations share.
            Garrofen.Shared.Container.RootContainer.Resolve(Of IHaveConnectionString).ConnectionString = DatabaseController.ConnectionString

            'klaar met setup
            btnSluiten.Text = "Sluiten"

            If _isExact Then
                Me.Text = "Exporteren naar Exact"
            Else
                Me.Text = "Exporteren naar SnelStart"
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opened inside 012, which has set up the container and the connection already. The mode is
    ''' what the program takes as its second argument: "selectadmin", "--exact", else the export.
    ''' The export runs the controller that BoekhoudFactory.StartActions picks by licence for the
    ''' form's argument (this mode, or 012's Exact client), else the SnelStart export.
    ''' </summary>
    Public Sub New(mode As String)
        InitializeComponent()
        ' A non-Nothing _accesscode makes Synchroniseren ask BoekhoudFactory.StartActions for a
        ' controller.
        _accesscode = mode
        _selectAdmin = mode = "selectadmin"
        _isExact = mode = "--exact"
        btnSluiten.Text = "Sluiten"
        Me.Text = If(_isExact, "Exporteren naar Exact", "Exporteren naar SnelStart")
    End Sub

    ''' <summary>
    ''' Exact export inside 012 through the client 012 has signed in.
    ''' </summary>
    Public Sub New(exactClient As CustomExactOnlineClient)
        ' Chains to the mode constructor for the title and flags, then replaces the mode string
        ' with the client as the factory argument.
        Me.New("--exact")
        _accesscode = exactClient
    End Sub

    ''' <summary>
    ''' The argument 012 opened the form with, for BoekhoudFactory.StartActions; Nothing in
    ''' SnelStartSync.exe.
    ''' </summary>
    Private _accesscode As Object

    Private Sub frmSnelStartSync_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Shown fires after the form is first displayed, so the status list is visible while the sync
    ''' runs on the UI thread.
    ''' </summary>
    Private Sub frmSnelStartSync_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not _selectAdmin Then
            'automatisch synchroniseren
            Synchroniseren()
        Else
            ' In settings mode the form stays hidden; WijzigSnelStartInstellingen closes it
            ' whether it succeeds or fails.
            Me.Visible = False
            Me.WijzigSnelStartInstellingen()
        End If
    End Sub

    Public Sub WijzigSnelStartInstellingen()
        Try
            Using varController As New SnelStartController
                ' The settings object is changed in place and then saved through Update.
                Dim varInstelling As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
                ' The stored password is decrypted before use. A Nothing result is retried once;
                ' if it is still Nothing, no settings change and the form just closes.
                Dim varSettings = varController.GetAdministratieSettingsViaSnelStart(varInstelling.KoppelingLoginName, Cryptography.Decrypt(varInstelling.KoppelingLoginPassword))
                If varSettings Is Nothing Then
                    'OK lets try it again
                    varSettings = varController.GetAdministratieSettingsViaSnelStart(varInstelling.KoppelingLoginName, Cryptography.Decrypt(varInstelling.KoppelingLoginPassword))
                End If
                If Not varSettings Is Nothing Then

                    varInstelling.KoppelingAdministratie = varSettings.prpGWayDbAdministratieNaamGet
                    ' Three storage kinds map to KoppelingDBType 0 (Jet folder), 1 (SQL Server)
                    ' and 2 (online); the Jet and online kinds clear the stored user and password.
                    If (varSettings.prpGWayDbTypeJetGet = True) Then
                        'access
                        varInstelling.KoppelingServer = varSettings.prpGWayDbJetFolderGet
                        varInstelling.KoppelingDBType = 0
                        varInstelling.KoppelingGebruiker = ""
                        varInstelling.KoppelingWachtwoord = ""
                    ElseIf (varSettings.DatabaseTypeGet = SnelStartGatewayNET.DatabaseType.SQLServer) Then
                        'SQL server
                        varInstelling.KoppelingServer = varSettings.prpGWayDbSqlServerNameGet
                        varInstelling.KoppelingDBType = 1
                        ' If(x, "") turns a Nothing user or password into an empty string before
                        ' storing it.
                        varInstelling.KoppelingGebruiker = If(varSettings.prpGWayDbSqlUserNameGet, "")
                        varInstelling.KoppelingWachtwoord = If(varSettings.prpGWayDbSqlPasswordGet, "")
                    Else
                        'online
                        varInstelling.KoppelingOnlineAdministrationId = varSettings.OnlineAdministrationIdGet
                        varInstelling.KoppelingDBType = 2
                        varInstelling.KoppelingGebruiker = ""
                        varInstelling.KoppelingWachtwoord = ""
                        varInstelling.KoppelingServer = "Online administratie"
                    End If

                    InstellingenBeheerController.InstanceGet().Update()
                End If
            End Using
            ' Errors are dropped without a message, and the form closes either way.
            Me.Close()
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Gets a method to read or write the current access token
    ''' </summary>
    Private Shared Function GetAccessToken(connector As Connector) As AccessTokenManagerDelegate
        ' The returned function reuses the saved token for 10 minutes after the last fetch. With
        ' LastSyncExact at 10:00, a call at 10:07 returns the saved token; a call at 10:12 fetches
        ' a new one and saves both the token and the time.
        Return Function()
                   If DateDiff(DateInterval.Minute, My.Settings.LastSyncExact, DateTime.Now) < 10 Then
                       Return My.Settings.LastExactAccessToken
                   Else
                       Dim varToken = connector.GetAccessToken()
                       My.Settings.LastExactAccessToken = varToken
                       My.Settings.LastSyncExact = DateTime.Now
                       My.Settings.Save()
                       Return varToken
                   End If
               End Function
    End Function

    Private Sub Synchroniseren()
        _hasErrors = False
        Dim varInstelling As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
        ' The factory is asked only when _accesscode is set, which never happens when the
        ' parameterless constructor is used.
        Dim varBoekhoud As IBoekhoudController = If(_accesscode Is Nothing, Nothing, BoekhoudFactory.StartActions(_accesscode))
        ' The Exact branch runs for "--exact" or whenever the factory returned a controller,
        ' whatever kind that controller is.
        If _isExact OrElse varBoekhoud IsNot Nothing Then
            Try
                Dim varConnector = New Connector(varInstelling.KoppelingGebruiker, varInstelling.KoppelingWachtwoord, New Uri("https://auth.example/Exactauth/"))
                Dim varExactClient As CustomExactOnlineClient = Nothing
                Dim varDivisionId As Integer

                ' A numeric KoppelingAdministratie is used as the division id. Otherwise the
                ' client is built without one.
                ' A controller picked in 012 is used as it is.
                If varBoekhoud IsNot Nothing Then
                ElseIf Integer.TryParse(varInstelling.KoppelingAdministratie, varDivisionId) Then
                    ' For example, a KoppelingAdministratie of "12345" gives division 12345, while
                    ' a non-numeric name builds the client without a division.
                    varExactClient = New CustomExactOnlineClient(varConnector.EndPoint, varDivisionId, GetAccessToken(varConnector))
                Else
                    varExactClient = New CustomExactOnlineClient(varConnector.EndPoint, GetAccessToken(varConnector))
                End If

                ' The ExactController is built only when the factory gave nothing, and Using
                ' disposes whichever controller is used, including the factory's.
                Using varController As IBoekhoudController = If(varBoekhoud, New ExactController(varExactClient))
                    AddHandler varController.ProgressChanged, AddressOf varController_ProgressChangedExact
                    Dim varInst As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
                    ' The UTC time is taken before the reservations are read and becomes the new
                    ' LaatsteExport on success, so anything that changes during the run falls into
                    ' the next export window.
                    Dim varSyncStartTime = DateTime.UtcNow()
                    ' When no export has run yet, 1 January 2000 is the start date. The same
                    ' reservation list feeds both the customer import and the invoice sync.
                    Dim varReserveringen = ReserveringLijstController.AlleFacturenEnAnnuleringen(If(varInst.LaatsteExport, New Date(2000, 1, 1)), varInst.BlokkerenTotEnMet)
                    varDelegate = AddressOf UpdateControls
                    Try
                        Dim varKlanten = varController.ImportKlanten(If(varInst.LaatsteExport, New Date(2000, 1, 1)), varReserveringen)
                        ' The sync runs on the UI thread, so DoEvents lets the status list repaint
                        ' between steps.
                        Application.DoEvents()
                        varController.SyncKlanten(varKlanten)
                        Application.DoEvents()
                        ' Only this invoice result decides whether the export date moves forward;
                        ' the customer and payment steps return nothing that is checked.
                        Dim varResult = varController.SyncFacturen(If(varInst.LaatsteExport, New Date(2000, 1, 1)), varReserveringen, varSyncStartTime)
                        Application.DoEvents()
                        varController.SyncBetalingen(If(varInst.LaatsteExport, New Date(2000, 1, 1)), varSyncStartTime)
                        Application.DoEvents()


                        If varResult Then
                            'Update administration with success
                            InstellingenBeheerController.Reset()
                            Instellingenbeheercontroller.InstanceGet().WijzigDatumLaatsteExport(varSyncStartTime)
                            instellingenbeheercontroller.InstanceGet().Update()

                        End If

                    Catch ex As Exception
                        ' Unwraps one level so the status shows the underlying error message.
                        If ex.InnerException IsNot Nothing Then
                            ex = ex.InnerException
                        End If

                        ' Invoke on a disposed form would throw. The Mislukt status makes
                        ' UpdateControls set _hasErrors.
                        If Not Disposing AndAlso Not IsDisposed Then
                            Me.Invoke(varDelegate, New ProgressChangedEventArgs(ex.Message, 100, ex.Message, New Status(ImportStatus.Mislukt, ex.Message)))
                        End If
                    Finally
                        ' Runs on both success and failure: it stops the marquee and enables the
                        ' close button.
                        MarqueeProgressBarControl1.Text = "Klaar met synchroniseren."
                        MarqueeProgressBarControl1.Properties.Stopped = True
                        btnSluiten.Enabled = True
                        ' The handler is removed before Using disposes the controller.
                        RemoveHandler varController.ProgressChanged, AddressOf varController_ProgressChangedExact
                    End Try
                End Using
            Catch ex As Exception
                ' Catches errors from building the connector or client and from the finally block,
                ' and shows them as a message box.
                XtraMessageBox.Show(ex.Message, "Errors in Sync", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Else
            ' Follows the Exact order, but uses the varInstelling read at the start and passes no
            ' start time to the invoice and payment steps.
            Using varController As New SnelStartController
                AddHandler varController.ProgressChanged, AddressOf varController_ProgressChanged
                Dim varSyncStartTime = DateTime.UtcNow()
                Dim varReserveringen = ReserveringLijstController.AlleFacturenEnAnnuleringen(If(varInstelling.LaatsteExport, New Date(2000, 1, 1)), varInstelling.BlokkerenTotEnMet)
                varDelegate = AddressOf UpdateControls
                Try
                    'send export data to snelstart
                    Dim varKlanten = varController.ImportKlantenVanSnelStart(If(varInstelling.LaatsteExport, New Date(2000, 1, 1)), varReserveringen)
                    Application.DoEvents()
                    varController.SyncKlantenNaarSnelStart(varKlanten)
                    Application.DoEvents()
                    Dim varResult = varController.SyncFacturenNaarSnelStart(If(varInstelling.LaatsteExport, New Date(2000, 1, 1)), varReserveringen)
                    Application.DoEvents()
                    varController.SyncBetalingenMetSnelStart(If(varInstelling.LaatsteExport, New Date(2000, 1, 1)))
                    Application.DoEvents()


                    If varResult Then
                        'Update administration with success
                        InstellingenBeheerController.Reset()
                        Instellingenbeheercontroller.InstanceGet().WijzigDatumLaatsteExport(varSyncStartTime)
                        instellingenbeheercontroller.InstanceGet().Update()

                    End If

                Catch ex As Exception
                    If ex.InnerException IsNot Nothing Then
                        ex = ex.InnerException
                    End If

                    If Not Disposing AndAlso Not IsDisposed Then
                        Me.Invoke(varDelegate, New ProgressChangedEventArgs(ex.Message, 100, ex.Message, New Status(ImportStatus.Mislukt, ex.Message)))
                    End If
                Finally
                    MarqueeProgressBarControl1.Text = "Klaar met synchroniseren."
                    MarqueeProgressBarControl1.Properties.Stopped = True
                    btnSluiten.Enabled = True
                    RemoveHandler varController.ProgressChanged, AddressOf varController_ProgressChanged
                End Try
            End Using
        End If

        If _hasErrors Then
            ' LaatsteExport was read before the sync, so this shows the previous successful date,
            ' or today when there is none, in the current culture's short date format.
            Me.MarqueeProgressBarControl1.ErrorText = $"Synchronisatie niet gelukt. Laatste succesvolle sync: {If(varInstelling.LaatsteExport, DateTime.Now):d}"
            Me.MarqueeProgressBarControl1.Text = $"Synchronisatie niet gelukt. Laatste succesvolle sync: {If(varInstelling.LaatsteExport, DateTime.Now):d}"
            ' The help link appears only after a failed run.
            Me.HyperlinkLabelControl1.Visible = True
        End If

    End Sub

    Private Sub UpdateControls(ByVal args As ProgressChangedEventArgs)
        ' Re-enters this method on the UI thread when it is called from another thread.
        Dim UpdateWorker = Sub()
                               Me.UpdateControls(args)
                           End Sub
        ' Invoke blocks until the UI thread has run the update.
        If Me.InvokeRequired Then
            Me.Invoke(UpdateWorker)
            Return
        End If

        Try
            Dim varIndex As Integer

            'haal de waarden uit de EventArgs
            Dim varTekst As String
            ' When there is an error, its text is appended and varLastAddedItem is cleared, so
            ' every error line is added even if it repeats. Two "Factuur 12 - timeout" messages
            ' give two entries, while two plain "Bezig" messages give one.
            If String.IsNullOrEmpty(args.Foutmelding) Then
                varTekst = args.OmschrijvingMain
            Else
                varTekst = $"{args.OmschrijvingMain} - {args.Foutmelding}"
                varLastAddedItem = String.Empty
            End If
            ' Newlines are replaced so each message stays on a single list row.
            varTekst = varTekst.Replace(Environment.NewLine, " ")

            If (varLastAddedItem <> varTekst) Then
                varIndex = StatusList.Items.Add(varTekst)
                varLastAddedItem = varTekst
                StatusList.SelectedIndex = varIndex
                'hoofd status
                If (args.Status IsNot Nothing) AndAlso args.Status.ImportStatus = ImportStatus.Mislukt Then
                    _hasErrors = True
                    StatusList.Items(varIndex).ImageIndex = 1
                ElseIf (args.Status IsNot Nothing) AndAlso args.Status.ImportStatus = ImportStatus.DeelsGelukt Then
                    StatusList.Items(varIndex).ImageIndex = 2
                Else
                    StatusList.Items(varIndex).ImageIndex = 0
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Progress from the SnelStart controller is passed on unchanged.
    ''' </summary>
    Private Sub varController_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        Try
            If Not Me.IsDisposed Then
                Me.varDelegate.Invoke(e)
            End If
        Catch ex As Exception
            'ignore when invoke is disposed
        End Try
    End Sub

    Private Sub varController_ProgressChangedExact(ByVal sender As Object, ByVal e As Garrofen.ReserveringsProgramma.Sync.ProgressChangedEventArgs)
        Try
            If Not Me.IsDisposed Then
                ' The Exact event args are copied field by field into the form's args type; a
                ' Nothing Status throws here and the catch drops the message.
                Me.varDelegate.Invoke(New ProgressChangedEventArgs(e.OmschrijvingMain, e.ProgressMain, e.Foutmelding, New Status(e.Status.ImportStatus, e.Status.Reden)))
            End If
        Catch ex As Exception
            'ignore when invoke is disposed
        End Try
    End Sub

    Private Sub btnSluiten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSluiten.Click
        Me.Close()
    End Sub

    Private Sub HyperlinkLabelControl1_HyperlinkClick(sender As Object, e As HyperlinkClickEventArgs) Handles HyperlinkLabelControl1.HyperlinkClick
        ' Opens the support article in the default browser.
        Process.Start("https://support.example/a/solutions/articles/22000269386?lang=nl")
    End Sub
    ''' <summary>
    ''' Text of the last added status entry, used to skip consecutive duplicates; it starts as
    ''' Nothing, which VB compares as empty, so the first message is always added.
    ''' </summary>
    Private varLastAddedItem As String
End Class
