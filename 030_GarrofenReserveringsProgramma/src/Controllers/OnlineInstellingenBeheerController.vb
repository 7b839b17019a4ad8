' Keeps one shared editing session for the online settings record, the e-mail templates, the first
' account and the first park, all loaded through a single UnitOfWork the first time InstanceGet
' runs. UI code changes values through the Wijzig setters, which only change the in-memory objects
' and then call Notify with a ViewUpdateArgs so observers of the InstellingenOnline object can
' refresh. Nothing reaches the database until Update hands the settings, account, park and every
' template to the UnitOfWork and commits. NeedsSave asks that same UnitOfWork about pending work,
' TestSmtpSettings sends a test mail using the current and possibly unsaved values, and Reset
' drops the cached instance so the next InstanceGet reloads everything.
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Namespace Controllers
    Public Class OnlineInstellingenBeheerController
        Inherits Observable(Of InstellingenOnline, ViewUpdateArgs)
        Implements IDisposable
        ''' <summary>
        ''' Serialises the lazy creation in InstanceGet, so two threads asking at the same time get
        ''' the same controller and the loading runs only once.
        ''' </summary>
        Private Shared varLock As New Object
        ''' <summary>
        ''' The cached controller. It stays set until Reset clears it, so every caller in between
        ''' works on the same in-memory objects.
        ''' </summary>
        Private Shared varController As OnlineInstellingenBeheerController
        ''' <summary>
        ''' The one unit of work that loads every entity held here and is handed the same objects
        ''' again in Update.
        ''' </summary>
        Private _UnitOfWork As UnitOfWork
        ''' <summary>
        ''' The settings row being edited: the first row FindAll returned, or a new one when there
        ''' were none.
        ''' </summary>
        Private varInstellingenOnline As InstellingenOnline
        ''' <summary>
        ''' The templates, one per Land value once GetOrCreateTemplate has run for it. The list is
        ''' loaded once and only grows in memory; Update saves every item in it.
        ''' </summary>
        Private varTemplates As List(Of EmailTemplate)
        ''' <summary>
        ''' The first account found, or a new unsaved Account when the store has none.
        ''' </summary>
        Private _Account As Account
        ''' <summary>
        ''' The first park found, or a new Park linked to _Account when the store has none.
        ''' </summary>
        Private _Park As Park
        ''' <summary>
        ''' Set after the first Dispose call so that later calls do nothing.
        ''' </summary>
        Private disposedValue As Boolean

        ''' <summary>
        ''' The answer comes only from the UnitOfWork; this class keeps no dirty flag of its own, so
        ''' a setter counts as a change only if the UnitOfWork notices the modified entity.
        ''' </summary>
        Public Function NeedsSave() As Boolean
            Return _UnitOfWork.NeedsSave()
        End Function

        ''' <summary>
        ''' Private, so the only way to get a controller is InstanceGet. The unit of work uses the
        ''' Entity Framework connection string that DatabaseController provides.
        ''' </summary>
        Private Sub New()
            _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        End Sub
        ''' <summary>
        ''' Clears the cached instance without taking varLock. The next InstanceGet builds a new
        ''' controller with a new UnitOfWork and reloads all data; callers that kept the old
        ''' reference go on using the old objects.
        ''' </summary>
        Public Shared Sub Reset()
            varController = Nothing
        End Sub

        ''' <summary>
        ''' Returns the shared controller and creates and loads it on first use, all inside the
        ''' lock. Later calls skip the loading and return the cached instance unchanged, even if the
        ''' database has changed in the meantime.
        ''' </summary>
        Public Shared Function InstanceGet() As OnlineInstellingenBeheerController
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New OnlineInstellingenBeheerController()
                    ' Copies the query result into a List so it can be counted, extended and
                    ' indexed below.
                    Dim instellingen = varController._UnitOfWork.InstellingenOnline.FindAll().Select(Function(i) i).ToList()
                    ' With no settings row stored, AddNew is called on the list so that index 0
                    ' exists before it is read. The new row reaches the database only through a
                    ' later Update.
                    If instellingen.Count = 0 Then
                        instellingen.AddNew
                    End If
                    ' Only the first row is edited; any further rows are ignored.
                    varController.varInstellingenOnline = instellingen(0)
                    ' The path "Taal" is passed to IncludeOptimizedByPath, and the result is
                    ' copied into a List that GetOrCreateTemplate searches and extends later.
                    varController.varTemplates = varController._UnitOfWork.EmailTemplate.IncludeOptimizedByPath("Taal").Select(Function(i) i).ToList()
                    ' FirstOrDefault yields Nothing on an empty table, and the checks below handle
                    ' that case.
                    varController._Account = varController._UnitOfWork.Account.FindAll().FirstOrDefault()
                    varController._Park = varController._UnitOfWork.Park.FindAll().FirstOrDefault

                    ' Account has to be settled before Park, because a newly created Park is
                    ' linked to whatever _Account holds at that point, loaded or new.
                    If varController._Account Is Nothing Then
                        varController._Account = New Account
                    End If
                    ' A loaded park keeps its own Account link. Only a newly created park is tied
                    ' to _Account, so in the case with no rows at all, account and park are both
                    ' new and linked to each other.
                    If varController._Park Is Nothing Then
                        varController._Park = New Park
                        varController._Park.Account = varController._Account
                    End If
                End If
                Return varController
            End SyncLock
        End Function
        Public ReadOnly Property Account() As Account
            Get
                Return _Account
            End Get
        End Property
        Public ReadOnly Property Park() As Park
            Get
                Return _Park
            End Get
        End Property

        Public ReadOnly Property Templates As List(Of EmailTemplate)
            Get
                Return varTemplates
            End Get
        End Property

        ''' <summary>
        ''' The observed object is always the settings row, so every Notify here reports that row,
        ''' even when a setter changed a template or the park.
        ''' </summary>
        Public Overrides Function GetObservableObject() As InstellingenOnline
            Return varInstellingenOnline
        End Function


        ''' <summary>
        ''' Saves the whole session in one go. The settings, account, park and every template in
        ''' varTemplates are handed to the UnitOfWork, including templates GetOrCreateTemplate
        ''' created and any loaded ones that were never touched.
        ''' </summary>
        Public Sub Update()
            Try
                varController._UnitOfWork.InstellingenOnline.Update(varInstellingenOnline)
                ' The park name follows the Gebruikersnaam setting at every save. It is copied
                ' here rather than in WijzigAccountName, so the park name changes only when Update
                ' runs.
                _Park.Name = varInstellingenOnline.Gebruikersnaam
                varController._UnitOfWork.Account.Update(_Account)
                varController._UnitOfWork.Park.Update(_Park)
                For Each item In varTemplates
                    varController._UnitOfWork.EmailTemplate.Update(item)
                Next
                ' Cancel runs only after Commit has returned. If Commit throws, the exception
                ' leaves the method before Cancel and before the Notify below.
                varController._UnitOfWork.Commit()
                varController._UnitOfWork.Cancel()
            Catch ex As Exception
                Throw
            End Try
            ' Reached only after a commit that did not throw. This is the one notification here
            ' that uses CrudActie.Update; the setters use CrudActie.None.
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.Update, NameOf(Update) & "()", varInstellingenOnline))
        End Sub
        ''' <summary>
        ''' Like the setters after it, this changes only the in-memory settings and notifies; the
        ''' value reaches the database only through Update. No range check is made, so zero or
        ''' negative sizes are stored as given.
        ''' </summary>
        Public Sub WijzigAfbeeldingKleinBreedte(breedteKlein As Integer)
            varInstellingenOnline.BreedteSmall = breedteKlein
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigAfbeeldingKleinBreedte) & "()", breedteKlein))
        End Sub

        Public Sub WijzigAfbeeldingKleinHoogte(value As Integer)
            varInstellingenOnline.HoogteSmall = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigAfbeeldingKleinHoogte) & "()", value))
        End Sub
        Public Sub WijzigAfbeeldingMiddelBreedte(value As Integer)
            varInstellingenOnline.BreedteMedium = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigAfbeeldingMiddelBreedte) & "()", value))
        End Sub

        Public Sub WijzigAfbeeldingMiddelHoogte(value As Integer)
            varInstellingenOnline.HoogteMedium = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigAfbeeldingMiddelHoogte) & "()", value))
        End Sub

        Public Sub WijzigAfbeeldingGrootHoogte(value As Integer)
            varInstellingenOnline.HoogteLarge = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigAfbeeldingGrootHoogte) & "()", value))
        End Sub

        Public Sub WijzigAfbeeldingGrootBreedte(value As Integer)
            varInstellingenOnline.BreedteLarge = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigAfbeeldingGrootBreedte) & "()", value))
        End Sub

        ''' <summary>
        ''' Flag setters like this one store the Boolean as given; they have no side effects on
        ''' other fields.
        ''' </summary>
        Public Sub WijzigDirectBijwerken(checked As Boolean)
            varInstellingenOnline.BezettingDirectBijwerken = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigDirectBijwerken) & "()", checked))
        End Sub

        ''' <summary>
        ''' A URL set here is overwritten the next time WijzigAccountName runs, because that method
        ''' rebuilds KlantportaalUrl from the name.
        ''' </summary>
        Public Sub WijzigKlantportaalUrl(url As String)
            varInstellingenOnline.KlantportaalUrl = url
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigKlantportaalUrl) & "()", url))
        End Sub

        ''' <summary>
        ''' Sets the user name and rebuilds the portal URL from it, with the name placed as a path
        ''' segment before the Dutch online check-in segment. For example, the name "demo" puts
        ''' "/demo/nl/OnlineCheckin/" at the end of the URL. The name is inserted as given, without
        ''' encoding.
        ''' </summary>
        Public Sub WijzigAccountName(name As String)
            varInstellingenOnline.Gebruikersnaam = name
            varInstellingenOnline.KlantportaalUrl = $"https://web.klantportaal.example/{name}/nl/OnlineCheckin/"
            ' This notification passes True as the first ViewUpdateArgs argument, as the time
            ' zone, InNameOf and Bcc setters also do, while the other setters pass False.
            Notify(GetObservableObject, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigKlantportaalUrl) & "()", name))

        End Sub
        Public Sub WijzigTijdZone(tijdZone As String)
            varInstellingenOnline.TijdZone = tijdZone
            Notify(GetObservableObject, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigTijdZone) & "()", tijdZone))
        End Sub
        Public Sub WijzigMinstayOnlyForArrivalDay(minstayOnlyForArrivalDay As Boolean)
            varInstellingenOnline.OnlyUseMinstayForArrivalDay = minstayOnlyForArrivalDay
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMinstayOnlyForArrivalDay) & "()", minstayOnlyForArrivalDay))
        End Sub
        Public Sub WijzigCloseDeparturesIfNotArrivalDay(closeDepartures As Boolean)
            varInstellingenOnline.CloseDeparturesIfNotArrivalDay = closeDepartures
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigCloseDeparturesIfNotArrivalDay) & "()", closeDepartures))
        End Sub

        Public Sub WijzigOmzetTonenAanEigenaren(omzetTonen As Boolean)
            varInstellingenOnline.OmzetEigenarenTonen = omzetTonen
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigOmzetTonenAanEigenaren) & "()", omzetTonen))
        End Sub

        Public Sub WijzigInNameOf(inNameOf As Boolean)
            varInstellingenOnline.InNameOf = inNameOf
            Notify(GetObservableObject, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigInNameOf) & "()", inNameOf))
        End Sub

        Public Sub WijzigBcc(bcc As Boolean)
            varInstellingenOnline.Bcc = bcc
            Notify(GetObservableObject, New ViewUpdateArgs(True, CrudActie.None, NameOf(WijzigBcc) & "()", bcc))
        End Sub
        ''' <summary>
        ''' Switching this on also forces InNameOf to True in the same step; switching it off leaves
        ''' InNameOf as it was. For example, with InNameOf False, calling this with True leaves both
        ''' flags True, and a later call with False leaves InNameOf True. Only one notification is
        ''' sent, for this setting.
        ''' </summary>
        Public Sub WijzigUseGarrofenSmtp(useGarrofenSmtp As Boolean)
            varInstellingenOnline.UseGarrofenSmtp = useGarrofenSmtp
            If useGarrofenSmtp Then
                varInstellingenOnline.InNameOf = True
            End If
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigUseGarrofenSmtp) & "()", useGarrofenSmtp))
        End Sub

        ''' <summary>
        ''' The password is stored on the settings object as plain text, exactly as passed in.
        ''' </summary>
        Public Sub WijzigSmtpWachtwoord(wachtwoord As String)
            varInstellingenOnline.SmtpWachtwoord = wachtwoord
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSmtpWachtwoord) & "()", wachtwoord))
        End Sub

        Public Sub WijzigSmtpGebruiker(gebruiker As String)
            varInstellingenOnline.SmtpGebruiker = gebruiker
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSmtpGebruiker) & "()", gebruiker))
        End Sub

        Public Sub WijzigSmtpServer(server As String)
            varInstellingenOnline.SmtpServer = server
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSmtpServer) & "()", server))
        End Sub

        Public Sub WijzigSendMailAfterBookingChannel(value As Boolean)
            varInstellingenOnline.SendMailAfterChannelBooking = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSendMailAfterBookingChannel) & "()", value))
        End Sub

        Public Sub WijzigSyncPricesNightly(value As Boolean)
            varInstellingenOnline.SyncPricesNightly = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSyncPricesNightly) & "()", value))
        End Sub

        ''' <summary>
        ''' Stores the Weekend value as given; nothing here checks it against the other arrival or
        ''' departure settings.
        ''' </summary>
        Public Sub WijzigWeekend(weekend As Weekend)
            varInstellingenOnline.Weekend = weekend
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigWeekend) & "()", weekend))
        End Sub

        ''' <summary>
        ''' A Nothing value clears the default rateplan instead of setting it to zero.
        ''' </summary>
        Public Sub WijzigRateplan(value? As Integer)
            varInstellingenOnline.DefaultRateplan = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigRateplan) & "()", value))
        End Sub

        Public Sub WijzigSendMailAfterBooking(value As Boolean)
            varInstellingenOnline.SendMailAfterBooking = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSendMailAfterBooking) & "()", value))
        End Sub

        Public Sub WijzigMaxBookNights(value As Integer)
            varInstellingenOnline.MaxBookNights = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMaxBookNights) & "()", value))
        End Sub

        ''' <summary>
        ''' Sets BookHoursBefore independently of BookNightsBefore; neither setter changes the
        ''' other.
        ''' </summary>
        Public Sub WijzigBookHoursBefore(value As Integer)
            varInstellingenOnline.BookHoursBefore = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBookNightsBefore) & "()", value))
        End Sub

        Public Sub WijzigBookNightsBefore(value As Integer)
            varInstellingenOnline.BookNightsBefore = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBookNightsBefore) & "()", value))
        End Sub

        Public Sub WijzigGarrofenLayerUrl(value As String)
            varInstellingenOnline.GarrofenLayerUrl = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigGarrofenLayerUrl) & "()", value))
        End Sub

        Public Sub WijzigEmailNaam(naam As String)
            varInstellingenOnline.EmailNaam = naam
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigEmailNaam) & "()", naam))
        End Sub

        Public Sub WijzigEmailAdres(email As String)
            varInstellingenOnline.EmailAdres = email
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigEmailAdres) & "()", email))
        End Sub

        ''' <summary>
        ''' Sends a test message to the configured address itself, using the unsaved in-memory
        ''' values, and reports the result as text instead of throwing. An empty string means
        ''' sending raised no exception; anything else is the full exception text, including
        ''' failures from building the addresses before any send is attempted.
        ''' </summary>
        Public Function TestSmtpSettings() As String
            Try
                Using message = New System.Net.Mail.MailMessage()
                    ' An EmailAdres that MailAddress cannot parse throws here, and the error is
                    ' returned through the catch below.
                    message.To.Add(New System.Net.Mail.MailAddress(varInstellingenOnline.EmailAdres, varInstellingenOnline.EmailNaam))
                    message.Subject = My.Resources.ControllerStrings.TestberichtGarrofenReserveringen
                    message.Body = My.Resources.ControllerStrings.DitTestberichtIsAutomatischVerstuurdDoorBo
                    ' With InNameOf set, the mail goes out from a fixed no-reply sender that
                    ' carries the configured display name, and replies are routed to the
                    ' configured address. Otherwise the configured address is the sender itself.
                    If varInstellingenOnline.InNameOf Then
                        message.From = New System.Net.Mail.MailAddress("noreply@mailservice.example", varInstellingenOnline.EmailNaam)
                        message.ReplyToList.Add(New System.Net.Mail.MailAddress(varInstellingenOnline.EmailAdres, varInstellingenOnline.EmailNaam))
                    Else
                        message.From = New System.Net.Mail.MailAddress(varInstellingenOnline.EmailAdres, varInstellingenOnline.EmailNaam)
                    End If
                    ' MailController receives the whole settings object, so the server, user,
                    ' password and UseGarrofenSmtp values in effect are the current in-memory
                    ' ones, not the saved ones.
                    MailController.Send(message, varInstellingenOnline)
                End Using
                ' Disposal of the message by Using has already happened by the time this line
                ' returns.
                Return ""
            Catch ex As Exception
                Return ex.ToString()
            End Try
        End Function

        ''' <summary>
        ''' Finds the template for a Land value by a linear search and returns the first match. If
        ''' none matches, a new template is appended through AddNew and given that Land value. For
        ''' example, a first call with land 3 and no match creates a template with Land 3; a second
        ''' call with land 3 returns that same object. The new template is saved only by the next
        ''' Update.
        ''' </summary>
        Private Function GetOrCreateTemplate(land As Integer) As EmailTemplate
            For Each item In varTemplates
                If item.Land = land Then
                    Return item
                End If
            Next
            Dim template As EmailTemplate = varTemplates.AddNew
            template.Land = land
            Return template
        End Function

        ''' <summary>
        ''' The template setters below all go through GetOrCreateTemplate, so editing a text for a
        ''' language that has no template yet creates one with every other field left as AddNew set
        ''' it.
        ''' </summary>
        Public Sub WijzigReserveringOnderwerp(onderwerp As String, land As Integer)
            GetOrCreateTemplate(land).ReserveringOnderwerp = onderwerp
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigReserveringOnderwerp) & "()", onderwerp))
        End Sub

        Public Sub WijzigReserveringBericht(bericht As String, land As Integer)
            GetOrCreateTemplate(land).ReserveringTekst = bericht
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigReserveringBericht) & "()", bericht))
        End Sub

        Public Sub WijzigFactuurOnderwerp(onderwerp As String, land As Integer)
            GetOrCreateTemplate(land).FactuurOnderwerp = onderwerp
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigFactuuronderwerp) & "()", onderwerp))
        End Sub

        Public Sub WijzigFactuurBericht(bericht As String, land As Integer)
            GetOrCreateTemplate(land).FactuurTekst = bericht
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(wijzigfactuurBericht) & "()", bericht))
        End Sub

        Public Sub WijzigOnlineOnderwerp(onderwerp As String, land As Integer)
            GetOrCreateTemplate(land).OnlineOnderwerp = onderwerp
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigOnlineOnderwerp) & "()", onderwerp))
        End Sub

        Public Sub WijzigOnlineBericht(bericht As String, land As Integer)
            GetOrCreateTemplate(land).OnlineText = bericht
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigOnlinebericht) & "()", bericht))
        End Sub

        Public Sub WijzigAnnuleringOnderwerp(onderwerp As String, land As Integer)
            GetOrCreateTemplate(land).AnnuleringOnderwerp = onderwerp
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigAnnuleringOnderwerp) & "()", onderwerp))
        End Sub

        Public Sub WijzigAnnuleringBericht(bericht As String, land As Integer)
            GetOrCreateTemplate(land).AnnuleringTekst = bericht
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigAnnuleringbericht) & "()", bericht))
        End Sub

        Public Sub WijzigBevestigingOnderwerp(onderwerp As String, land As Integer)
            GetOrCreateTemplate(land).BevestigingOnderwerp = onderwerp
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBevestigingOnderwerp) & "()", onderwerp))
        End Sub
        Public Sub WijzigBevestigingBericht(bericht As String, land As Integer)
            GetOrCreateTemplate(land).BevestigingTekst = bericht
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBevestigingBericht) & "()", bericht))
        End Sub
        ''' <summary>
        ''' The order and extra-invoice setters change their own template fields, but their
        ''' notifications carry the names of the confirmation setters.
        ''' </summary>
        Public Sub WijzigOrderOnderwerp(onderwerp As String, land As Integer)
            GetOrCreateTemplate(land).OrderOnderwerp = onderwerp
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBevestigingOnderwerp) & "()", onderwerp))
        End Sub
        Public Sub WijzigOrderBericht(bericht As String, land As Integer)
            GetOrCreateTemplate(land).OrderText = bericht
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBevestigingBericht) & "()", bericht))
        End Sub

        Public Sub WijzigExtraFactuurOnderwerp(onderwerp As String, land As Integer)
            GetOrCreateTemplate(land).ExtraFactuurOnderwerp = onderwerp
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBevestigingOnderwerp) & "()", onderwerp))
        End Sub
        Public Sub WijzigExtraFactuurBericht(bericht As String, land As Integer)
            GetOrCreateTemplate(land).ExtraFactuurText = bericht
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBevestigingBericht) & "()", bericht))
        End Sub

        Public Sub WijzigReizigersAanpassenViaPortal(reizigersAanpassenViaPortal As Boolean)
            varInstellingenOnline.ReizigersVertrekAanpassen = reizigersAanpassenViaPortal
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigReizigersAanpassenViaPortal) & "()", reizigersAanpassenViaPortal))
        End Sub

        Public Sub WijzigSetMaxstaysNightly(maxstayNightly As Boolean)
            varInstellingenOnline.SetMaxstaysNightly = maxstayNightly
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSetMaxstaysNightly) & "()", maxstayNightly))
        End Sub

        Public Sub WijzigCanSetExpectedArrival(canSetExpectedArrival As Boolean)
            varInstellingenOnline.CanSetExpectedArrival = canSetExpectedArrival
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigCanSetExpectedArrival) & "()", canSetExpectedArrival))
        End Sub

        Public Sub WijzigCanSetExpectedDeparture(canSetExpectedDeparture As Boolean)
            varInstellingenOnline.CanSetExpectedDeparture = canSetExpectedDeparture
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigCanSetExpectedDeparture) & "()", canSetExpectedDeparture))
        End Sub

        Public Sub WijzigCanUploadAttachment(canUploadAttachment As Boolean)
            varInstellingenOnline.CanUploadAttachment = canUploadAttachment
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigCanUploadAttachment) & "()", canUploadAttachment))
        End Sub

        Public Sub WijzigShowInvoiceNumber(showInvoiceNumber As Boolean)
            varInstellingenOnline.ShowInvoiceNumber = showInvoiceNumber
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigShowInvoiceNumber) & "()", showInvoiceNumber))
        End Sub
        ''' <summary>
        ''' A Nothing value clears the latest check-in time instead of setting a default.
        ''' </summary>
        Public Sub WijzigMaxCheckinTime(maxCheckinTime As DateTime?)
            varInstellingenOnline.MaxCheckinTime = maxCheckinTime
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMaxCheckinTime) & "()", maxCheckinTime))
        End Sub


        Public Sub WijzigCurrencyMyReservation(currencyMyReservation As String)
            varInstellingenOnline.CurrencyMyReservation = currencyMyReservation
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigCurrencyMyReservation) & "()", currencyMyReservation))
        End Sub

        Public Sub WijzigSkipInclusiveCostsFromChannel(skip As Boolean)
            varInstellingenOnline.SkipInclusiveCostsFromChannel = skip
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSkipInclusiveCostsFromChannel) & "()", skip))
        End Sub

        Public Sub WijzigOmzetHelePark(omzetHelepark As Boolean)
            varInstellingenOnline.OmzetOverHelePark = omzetHelepark
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigOmzetHelePark) & "()", omzetHelepark))
        End Sub


        ''' <summary>
        ''' Sets only OmzetDagbasis, although the notification carries the name of
        ''' WijzigOmzetHelePark.
        ''' </summary>
        Public Sub WijzigOmzetDagbasis(omzetDagbasis As Boolean)
            varInstellingenOnline.OmzetDagbasis = omzetDagbasis
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigOmzetHelePark) & "()", omzetDagbasis))
        End Sub

        ''' <summary>
        ''' The platform settings go onto _Park, not the settings row, yet the notification still
        ''' reports the settings row as the observed object. The change is stored when Update saves
        ''' the park.
        ''' </summary>
        Public Sub WijzigGarrofenPlatformAPIKey(text As String)
            _Park.GarrofenPlatformLoginAPIKey = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigGarrofenPlatformAPIKey) & "()", text))
        End Sub

        Public Sub WijzigGarrofenPlatformLoginName(text As String)
            _Park.GarrofenPlatformLoginName = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigGarrofenPlatformLoginName) & "()", text))
        End Sub


        ''' <summary>
        ''' Stores the Boolean on the park; nothing here connects to the platform or checks the
        ''' login name and key.
        ''' </summary>
        Public Sub WijzigSyncMetGarrofenPlatform(checked As Boolean)
            _Park.GarrofenPlatformClient = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigSyncMetGarrofenPlatform) & "()", checked))
        End Sub
        ''' <summary>
        ''' There are five password-mail template setters, one per language field (NL, DE, EN, FR,
        ''' ES). Each stores its text only in its own field.
        ''' </summary>
        Public Sub WijzigMailTemplatePasswordNL(text As String)
            varInstellingenOnline.MailTemplatePasswordNL = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplatePasswordNL) & "()", text))
        End Sub
        Public Sub WijzigMailTemplatePasswordDE(text As String)
            varInstellingenOnline.MailTemplatePasswordDE = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplatePasswordDE) & "()", text))
        End Sub
        Public Sub WijzigMailTemplatePasswordEN(text As String)
            varInstellingenOnline.MailTemplatePasswordEN = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplatePasswordEN) & "()", text))
        End Sub
        Public Sub WijzigMailTemplatePasswordFR(text As String)
            varInstellingenOnline.MailTemplatePasswordFR = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplatePasswordFR) & "()", text))
        End Sub
        Public Sub WijzigMailTemplatePasswordES(text As String)
            varInstellingenOnline.MailTemplatePasswordES = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplatePasswordES) & "()", text))
        End Sub


        ''' <summary>
        ''' The validation-mail template setters follow the same one-field-per-language pattern as
        ''' the password ones, and their ES setter appears further down.
        ''' </summary>
        Public Sub WijzigMailTemplateValidateNL(text As String)
            varInstellingenOnline.MailTemplateValidateNL = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplateValidateNL) & "()", text))
        End Sub
        Public Sub WijzigMailTemplateValidateDE(text As String)
            varInstellingenOnline.MailTemplateValidateDE = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplateValidateDE) & "()", text))
        End Sub
        Public Sub WijzigMailTemplateValidateEN(text As String)
            varInstellingenOnline.MailTemplateValidateEN = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplateValidateEN) & "()", text))
        End Sub
        Public Sub WijzigMailTemplateValidateFR(text As String)
            varInstellingenOnline.MailTemplateValidateFR = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplateValidateFR) & "()", text))
        End Sub

        ''' <summary>
        ''' Stores the number of babies counted without a bed as given; no range check is made.
        ''' </summary>
        Public Sub WijzigBabyWithoutBed(amount As Integer)
            varInstellingenOnline.BabyCountIncluded = amount
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigBabyWithoutBed) & "()", amount))
        End Sub

        Public Sub WijzigMailTemplateValidateES(text As String)
            varInstellingenOnline.MailTemplateValidateES = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailTemplateValidateES) & "()", text))
        End Sub


        ''' <summary>
        ''' The layout setters store the given ID as given; nothing here checks that such a layout
        ''' exists.
        ''' </summary>
        Public Sub WijzigLayoutCustomerInvoices(iD As Integer)
            varInstellingenOnline.CustomerLayoutInvoice = iD
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigLayoutCustomerInvoices) & "()", iD))
        End Sub
        Public Sub WijzigLayoutCustomerExtraInvoices(iD As Integer)
            varInstellingenOnline.CustomerLayoutExtraInvoice = iD
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigLayoutCustomerExtraInvoices) & "()", iD))
        End Sub

        Public Sub WijzigLayoutOwnerEndInvoices(iD As Integer)
            varInstellingenOnline.OwnerLayoutEndInvoice = iD
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigLayoutOwnerEndInvoices) & "()", iD))
        End Sub
        Public Sub WijzigLayoutOwnerInvoices(iD As Integer)
            varInstellingenOnline.OwnerLayoutInvoice = iD
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigLayoutOwnerInvoices) & "()", iD))
        End Sub

        Public Sub WijzigLayoutOwnerExtraInvoices(iD As Integer)
            varInstellingenOnline.OwnerLayoutExtraInvoice = iD
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigLayoutOwnerExtraInvoices) & "()", iD))
        End Sub

        Public Sub WijzigHideBankDetails(hide As Boolean)
            varInstellingenOnline.HideBankDetailsInPortal = hide
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigHideBankDetails) & "()", hide))
        End Sub


        ''' <summary>
        ''' The marketing key, the transactional key and the audience are three separate fields, and
        ''' each setter changes only its own.
        ''' </summary>
        Public Sub WijzigMailchimpApiKeyMarketing(text As String)
            varInstellingenOnline.MailChimpAPIKey = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailchimpApiKeyMarketing) & "()", text))
        End Sub
        Public Sub WijzigMailchimpTransactionalAPIKey(text As String)
            varInstellingenOnline.MailChimpTransactionalKey = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailchimpTransactionalAPIKey) & "()", text))

        End Sub

        Public Sub WijzigMailchimpAudience(text As String)
            varInstellingenOnline.MailChimpAudience = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigMailchimpAudience) & "()", text))
        End Sub

        ''' <summary>
        ''' Disposes the UnitOfWork at most once. The disposing argument is not consulted, and the
        ''' cached instance in varController is left as it is.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If _UnitOfWork IsNot Nothing Then
                    _UnitOfWork.Dispose()
                End If
            End If
            disposedValue = True
        End Sub

        ''' <summary>
        ''' The IDisposable entry point, which always passes True to the overload above.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

        ''' <summary>
        ''' Stores the flag on the settings row; like the other setters it takes effect in the
        ''' database only after Update.
        ''' </summary>
        Public Sub WijzigReservationNoRecalculate(checked As Boolean)
            varInstellingenOnline.SkipReservationCalculation = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, NameOf(WijzigReservationNoRecalculate) & "()", checked))
        End Sub
    End Class
End Namespace
