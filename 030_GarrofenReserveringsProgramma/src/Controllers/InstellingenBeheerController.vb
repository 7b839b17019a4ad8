' Keeps the single settings record (Instelling) in memory, lets a settings screen change it one
' field at a time, and writes it back together with the language list and the print fields.
' InstanceGet builds a shared instance lazily under a lock. GetNewInstance builds a separate
' instance on a unit of work that the caller supplies. Each Wijzig setter changes one property of
' varInstelling and passes that same object to observers through Notify. Update checks the rules,
' drops languages with a blank description, stamps the change time, commits and then clears the
' cached record, so the next InstanceGet loads it again. Shared helpers read the record, its
' version or the online settings straight from the database.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models.Interfaces
Imports System.Data.Entity
Imports System.Drawing
Imports Garrofen.Utils
Imports Z.EntityFramework.Plus

Namespace Controllers
    ''' <summary>
    ''' Every setter edits the entity held in varInstelling in place. Observers receive that entity
    ''' through GetObservableObject, not a copy. Changes stay in memory and in the unit of work
    ''' until Update calls Commit.
    ''' </summary>
    Public Class InstellingenBeheerController
        Inherits Observable(Of Instelling, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' WijzigKoppelingSoort stores the chosen member in Instelling.BoekhoudKoppelingType.
        ''' </summary>
        Public Enum KoppelingSoort
            OokFacturenWijzigen
            AlleenNieuweFacturen
        End Enum

        ''' <summary>
        ''' Used by wijzigOptieVoorNa, wijzigAanbetalingVoorNa and wijzigBetalingVoorNa to fill the
        ''' matching VoorNa fields of Instelling.
        ''' </summary>
        Public Enum VoorNa
            Voor
            Na
        End Enum

        ''' <summary>
        ''' Gives the date that the option, down-payment and payment periods are counted from. The
        ''' matching wijzig…Datumsoort setters store it in Instelling.
        ''' </summary>
        Public Enum DatumSoort
            Aankomstdatum
            Vertrekdatum
            Reserveerdatum
            Bevestigingsdatum
        End Enum

        ''' <summary>
        ''' The settings entity that all setters change. It is Nothing before the first load and
        ''' again after a successful Update, and InstanceGet uses that to decide whether to reload.
        ''' </summary>
        Private varInstelling As Instelling
        ''' <summary>
        ''' The working list of Taal rows behind Landen. Rows are added by AddLand and removed by
        ''' RemoveLand or by the blank-description cleanup in Update.
        ''' </summary>
        Private _talen As List(Of Taal)
        ''' <summary>
        ''' Only GetNewInstance assigns this field; nothing else in this class reads it.
        ''' </summary>
        Private varLandController As TaalBeheerController
        ''' <summary>
        ''' Every read and write of the instance goes through this unit of work, and Update commits
        ''' it. Dispose releases it.
        ''' </summary>
        Private _UnitOfWork As IUnitOfWork
        ''' <summary>
        ''' The shared instance returned by InstanceGet. Reset sets it back to Nothing.
        ''' </summary>
        Private Shared varController As InstellingenBeheerController
        ''' <summary>
        ''' Lock object that guards creation and reset of the shared instance.
        ''' </summary>
        Private Shared varLock As Object = New Object
        ''' <summary>
        ''' Set by WijzigVolgendReserveringnummer once a valid number has been stored.
        ''' </summary>
        Private _volgendReserveringnummerGewijzigd As Boolean
        ''' <summary>
        ''' Set by WijzigVolgendFactuurnummer once a valid number has been stored.
        ''' </summary>
        Private _volgendFactuurnummerGewijzigd As Boolean


        ''' <summary>
        ''' Private so that callers must go through InstanceGet or GetNewInstance, which supply the
        ''' unit of work and the settings record.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Each access runs a fresh query on the repository and returns a new list. Edits to one
        ''' returned list are not visible through a later call.
        ''' </summary>
        Public ReadOnly Property PrintFields As List(Of PrintField)
            Get
                Return _UnitOfWork.PrintField.FindAll.ToList
            End Get
        End Property

        ''' <summary>
        ''' Returns the first entry in fields whose TaalID equals taalId. If there is none, it
        ''' creates one and appends it to the caller's list, so the list passed in is changed.
        ''' </summary>
        Private Function GetOrCreatePrintField(
            fields As List(Of PrintField),
            taalId As Integer
        ) As PrintField

            Dim _printField = fields.FirstOrDefault(Function(field) field.TaalID = taalId)
            If Not _printField Is Nothing Then Return _printField

            ' The new entry only has TaalID set. Its ID stays unset, and UpdatePrintFields treats
            ' an ID of 0 as a row to insert.
            _printField = New PrintField With {
                .TaalID = taalId
            }
            fields.Add(_printField)
            Return _printField
        End Function

        ''' <summary>
        ''' Sets free text 1 for one language and returns the same list, so calls can be chained.
        ''' The four overloads below differ only in which FreeText property they set. For example,
        ''' if the list has no entry for language 3, a call with taal 3 appends that entry first.
        ''' </summary>
        Public Function WijzigPrintField1(fields As List(Of PrintField), taal As Integer, veld As String) As List(Of PrintField)
            Dim field As PrintField = GetOrCreatePrintField(fields, taal)
            field.FreeText1 = veld
            Return fields
        End Function

        Public Function WijzigPrintField2(fields As List(Of PrintField), taal As Integer, veld As String) As List(Of PrintField)
            Dim field As PrintField = GetOrCreatePrintField(fields, taal)
            field.FreeText2 = veld
            Return fields
        End Function

        Public Function WijzigPrintField3(fields As List(Of PrintField), taal As Integer, veld As String) As List(Of PrintField)
            Dim field As PrintField = GetOrCreatePrintField(fields, taal)
            field.FreeText3 = veld
            Return fields
        End Function

        Public Function WijzigPrintField4(fields As List(Of PrintField), taal As Integer, veld As String) As List(Of PrintField)
            Dim field As PrintField = GetOrCreatePrintField(fields, taal)
            field.FreeText4 = veld
            Return fields
        End Function

        Public Function WijzigPrintField5(fields As List(Of PrintField), taal As Integer, veld As String) As List(Of PrintField)
            Dim field As PrintField = GetOrCreatePrintField(fields, taal)
            field.FreeText5 = veld
            Return fields
        End Function

        ''' <summary>
        ''' Asks the unit of work whether it holds unsaved changes. No state of this controller is
        ''' consulted.
        ''' </summary>
        Public Function NeedsSave() As Boolean
            Return _UnitOfWork.NeedsSave
        End Function

        ''' <summary>
        ''' Creates an instance that is not shared. The caller's unit of work supplies the settings
        ''' and also serves the TaalBeheerController. _talen is not loaded here, and varController
        ''' is not touched.
        ''' </summary>
        Public Shared Function GetNewInstance(updateChannels As IUpdateChannelsHelper, work As IUnitOfWork) As InstellingenBeheerController
            Dim controller = New InstellingenBeheerController With {
                ._UnitOfWork = work,
                .varInstelling = GetInstelling(work),
                .varLandController = New TaalBeheerController(updateChannels, work)
            }
            Return controller
        End Function

        ''' <summary>
        ''' Returns the shared instance. It creates one on first use, and it reloads the record
        ''' whenever varInstelling is Nothing, which is the case on first use and after Update.
        ''' </summary>
        Public Shared Function InstanceGet() As InstellingenBeheerController
            ' The lock keeps two threads from each creating an instance or each loading the
            ' settings at the same moment.
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New InstellingenBeheerController
                End If
                ' Reloading uses a new unit of work from the connection string, then reads the
                ' settings and the language list. ReadLanden must come after the _UnitOfWork
                ' assignment because it reads through that field.
                If varController.varInstelling Is Nothing Then
                    varController._UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                    varController.varInstelling = GetInstelling()
                    varController.ReadLanden()
                End If
            End SyncLock
            Return varController
        End Function

        ''' <summary>
        ''' Lets a view trigger a refresh by hand. It broadcasts the current settings with
        ''' CrudActie.none and no changed value.
        ''' </summary>
        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Notify()", ""))
        End Sub

        Public Shared Function ReadVersie() As Decimal
            'Haal de versie nieuw op om might race-condition in webAPI
            Dim version As Decimal
            Using uow As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Selects only the Versie column from a short-lived unit of work. With no settings
                ' row, FirstOrDefault gives the Decimal default of 0.
                version = uow.Instelling.FindAll.Select(Function(i) i.Versie).FirstOrDefault
            End Using
            Return version
        End Function

        ''' <summary>
        ''' Replaces the shared instance's settings with a fresh database read. Any unsaved edits on
        ''' the old entity are dropped from view.
        ''' </summary>
        Public Shared Sub RefreshInstellingen()
            ' Without a connection string there is no database to read, so the method returns
            ' without creating the shared instance.
            If String.IsNullOrWhiteSpace(DatabaseController.ConnectionStringEF) Then Exit Sub
            ' InstanceGet may itself load the record first. The line then overwrites it with a
            ' second read.
            InstanceGet.varInstelling = GetInstelling()
        End Sub

        ''' <summary>
        ''' Reads the settings through a unit of work that is disposed as soon as the method
        ''' returns. The result belongs to no open unit of work held by this class.
        ''' </summary>
        Private Shared Function GetInstelling() As Instelling
            Using uow As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' IncludeOptimizedByPath from Z.EntityFramework.Plus loads the two BtwPercentage
                ' navigation paths with the entity. FirstOrDefault returns Nothing when the table
                ' is empty.
                Return uow.Instelling.IncludeOptimizedByPath("BtwPercentage").IncludeOptimizedByPath("BtwPercentage1").Select(Function(i) i).FirstOrDefault
            End Using
        End Function

        ''' <summary>
        ''' Same query as the private overload, but on the caller's unit of work. The entity
        ''' therefore belongs to that unit of work, and a later Commit on it saves edits made
        ''' through the setters.
        ''' </summary>
        Public Shared Function GetInstelling(unitOfWork As IUnitOfWork) As Instelling
            Return unitOfWork.Instelling.IncludeOptimizedByPath("BtwPercentage").IncludeOptimizedByPath("BtwPercentage1").Select(Function(i) i).FirstOrDefault
        End Function

        ''' <summary>
        ''' AsNoTracking gives a read-only snapshot of the first online-settings row. Changes to it
        ''' are not picked up by a Commit.
        ''' </summary>
        Public Shared Function GetInstellingOnline(unitOfWork As IUnitOfWork) As InstellingenOnline
            Return unitOfWork.InstellingenOnline.AsNoTracking.FirstOrDefault
        End Function

        ''' <summary>
        ''' Compares a fresh database read with the edited settings on four fields: arrival time,
        ''' departure time, down-payment percentage and down-payment amount. It returns a warning
        ''' text if any differ, otherwise an empty string.
        ''' </summary>
        Public Function CheckAccommodatieChanges() As String
            Dim record As Instelling = GetInstelling()
            Dim controller As Instelling = varInstelling
            Dim result As String = ""
            ' GetValueOrDefault makes Nothing and the type's default compare as equal. A stored
            ' Nothing against an edited 0 raises no warning. A stored Nothing against an edited 30
            ' does.
            If (record.Aankomsttijd.GetValueOrDefault <> controller.Aankomsttijd.GetValueOrDefault OrElse
                record.Vertrektijd.GetValueOrDefault <> controller.Vertrektijd.GetValueOrDefault OrElse
                record.Aanbetalingspercentage.GetValueOrDefault <> controller.Aanbetalingspercentage.GetValueOrDefault OrElse
                record.AanbetalingsBedrag.GetValueOrDefault <> controller.AanbetalingsBedrag.GetValueOrDefault) Then
                ' The resource text takes Environment.NewLine as its {0} placeholder.
                result = String.Format(My.Resources.ControllerStrings.LetOpEenVanDeVolgendeVeldenIsGewijzigdAank, Environment.NewLine)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Drops the shared instance, so the next InstanceGet builds a new one. The old instance's
        ''' unit of work is not disposed here.
        ''' </summary>
        Public Shared Sub Reset()
            If varController IsNot Nothing Then
                SyncLock varLock
                    varController = Nothing
                End SyncLock
            End If
        End Sub

#Region "Landen"

        ''' <summary>
        ''' Returns the working list itself, so a bound grid edits the same rows that Update saves.
        ''' The setter replaces the whole list.
        ''' </summary>
        Public Property Landen As List(Of Taal)
            Get
                Return _talen
            End Get
            Set(value As List(Of Taal))
                _talen = value
            End Set
        End Property


#End Region

#Region "InstellingGewijzigd"

        ''' <summary>
        ''' Like most setters below, this writes one property and then notifies observers with
        ''' CrudActie.none. The method name and the new value are passed along for the views.
        ''' </summary>
        Public Sub WijzigBaby(editValue As Integer?)
            varInstelling.Baby = editValue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBaby()", editValue))
        End Sub

        Public Sub WijzigCubilisBijwerken(checked As Boolean)
            varInstelling.CubilisBijwerken = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCubilisBijwerken()", checked))
        End Sub

        Public Sub WijzigCubilisGebruikersnaam(text As String)
            varInstelling.CubilisEmail = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCubilisGebruikersnaam()", text))
        End Sub

        ''' <summary>
        ''' The notification carries a fixed mask instead of the entered text, so the password
        ''' itself does not reach the observers.
        ''' </summary>
        Public Sub WijzigCubilisWachtwoord(text As String)
            varInstelling.CubilisPassword = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCubilisWachtwoord()", "*****"))
        End Sub

        Public Sub WijzigGrootboekrekeningVooruitbetalingen(grootboek As Integer)
            varInstelling.GrootboekRekeningVooruitbetalingen = grootboek
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigGrootboekrekeningVooruitbetalingen()", grootboek))
        End Sub

        Public Sub WijzigKostenNuvoposGeen(kosten As Integer?)
            varInstelling.NuvoposGeen = kosten
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKostenNuvoposGeen()", kosten))
        End Sub

        Public Sub WijzigKostenNuvoposLaag(kosten As Integer?)
            varInstelling.NuvoposLaag = kosten
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKostenNuvoposLaag()", kosten))
        End Sub

        Public Sub WijzigKostenNuvoposHoog(kosten As Integer?)
            varInstelling.NuvoposHoog = kosten
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKostenNuvoposHoog()", kosten))
        End Sub

        Public Sub WijzigKostenNuvoposOverig(kosten As Integer?)
            varInstelling.NuvoposOverig = kosten
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKostenNuvoposOverig()", kosten))
        End Sub

        ''' <summary>
        ''' Stores the login name in KoppelingLoginName. The notification carries the same fixed
        ''' mask as the password setters.
        ''' </summary>
        Public Sub WijzigMijnSnelStartGebruikersnaam(text As String)
            varInstelling.KoppelingLoginName = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCubilisWachtwoord()", "*****"))
        End Sub

        Public Sub WijzigMijnSnelStartWachtwoord(text As String)
            varInstelling.KoppelingLoginPassword = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCubilisWachtwoord()", "*****"))
        End Sub

        Public Sub WijzigNuvoposApiKey(text As String)
            varInstelling.NuvoposAccessToken = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigNuvoposApiKey()", text))
        End Sub

        Public Sub WijzigNuvoposApiUrl(text As String)
            varInstelling.NuvoposUrl = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigNuvoposApiUrl()", text))
        End Sub

        Public Sub WijzigNuvoposDescription(text As String)
            varInstelling.NuvopoDescription = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigNuvoposDescription()", text))
        End Sub

        Public Sub WijzigNuvoposVerzamelen(checked As Boolean)
            varInstelling.NuvoposVerzamelen = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigNuvoposVerzamelen()", checked))
        End Sub

        Public Sub WijzigPercentageVooruitbetalingen(percentage As Decimal)
            varInstelling.PercentageVooruitBetalingen = percentage
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigPercentageVooruitbetalingen()", percentage))
        End Sub

        Public Sub WijzigPayOnArrivalVerdelen(editValue As Boolean)
            varInstelling.SubtractPayOnArrivalAccoringToPercentage = editValue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigPayOnArrivalVerdelen()", editValue))
        End Sub


        Public Sub WijzigJongeren(editValue As Integer?)
            varInstelling.Jongeren = editValue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigJongeren()", editValue))
        End Sub

        Public Sub WijzigKind(editValue As Integer?)
            varInstelling.Kind = editValue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKind()", editValue))
        End Sub

        ''' <summary>
        ''' A Nothing date clears the block date.
        ''' </summary>
        Public Sub WijzigBlokkeringSnelStart(datum As Date?)
            varInstelling.BlokkerenTotEnMet = datum
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBlokkeringSnelStart()", datum))
        End Sub

        Public Sub WijzigBoekenPerGroep(editValue As Boolean)
            varInstelling.BoekenPerGroep = editValue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBoekenPerGroep()", editValue))
        End Sub

        Public Sub WijzigBoekenTotEnMet(datum As Date?)
            varInstelling.OnlineBoekenTotEnMet = datum
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBoekenTotEnMet()", datum))
        End Sub

        ''' <summary>
        ''' The enum is stored directly in BoekhoudKoppelingType.
        ''' </summary>
        Public Sub WijzigKoppelingSoort(koppeling As KoppelingSoort)
            varInstelling.BoekhoudKoppelingType = koppeling
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKoppelingSoort()", koppeling))
        End Sub

        Public Sub WijzigMinAantalDagenBoeken(editValue As Integer?)
            varInstelling.MinimumAantalDagenBoeken = editValue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigMinAantalDagenBoeken()", editValue))
        End Sub

        Public Sub WijzigDagboekVerkoop(dagboek As String)
            varInstelling.BoekhoudDagboekVerkoop = dagboek
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigYobDagboek()", dagboek))
        End Sub

        ''' <summary>
        ''' Nothing is allowed and stores an undecided state in ReserveringenUploaden.
        ''' </summary>
        Public Sub WijzigReserveringenSyncen(editValue As Boolean?)
            varInstelling.ReserveringenUploaden = editValue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigReserveringenSyncen()", editValue))
        End Sub

#End Region

        ''' <summary>
        ''' Supplies the object that each Notify call passes to observers. After a successful Update
        ''' this is Nothing until the record is reloaded.
        ''' </summary>
        Public Overrides Function GetObservableObject() As Instelling
            Return varInstelling
        End Function

        ''' <summary>
        ''' Scans the working language list for a Taal with ID 1. Update refuses to save without
        ''' one.
        ''' </summary>
        Private Function NederlandAanwezig() As Boolean
            For Each taal In _talen
                If taal.ID = 1 Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Saves the settings, the language list and everything else the unit of work has
        ''' collected. The checks run first so that nothing is removed or committed when the
        ''' settings are rejected.
        ''' </summary>
        Public Sub Update()
            ' Settings where BtwPlichtig and PrijzenInclusiefBtw are both False are rejected. Any
            ' other combination passes this check.
            If Not varInstelling.BtwPlichtig AndAlso Not varInstelling.PrijzenInclusiefBtw Then
                Throw New InstellingenException(My.Resources.ControllerStrings.IndienBtwPlichtigUitStaatMoetenDePrijzenIn)
            ElseIf Not NederlandAanwezig() Then
                Throw New NederlandDeleteException(My.Resources.ControllerStrings.LandNederlandMagNietVerwijderdWordenUitDeI)
            ElseIf varInstelling.Vertrektijd > varInstelling.Aankomsttijd Then
                Throw New InstellingenException(My.Resources.ControllerStrings.VertrektijdMoetVoorDeAankomsttijdLiggen)
            End If

            Try
                ' Loops backwards so that RemoveAt does not shift the rows still to be checked.
                ' For example, [A, "", C, " "] becomes [A, C].
                For index = _talen.Count - 1 To 0 Step -1
                    ' Rows with a blank description are removed from both the unit of work and the
                    ' list. This also covers rows that AddLand created but that were never filled
                    ' in.
                    If String.IsNullOrWhiteSpace(_talen(index).Omschrijving) Then
                        _UnitOfWork.Taal.Remove(_talen(index))
                        _talen.RemoveAt(index)
                    End If
                Next

                Dim datum = DateTime.UtcNow
                Dim datumLong = datum.Ticks
                ' Rebuilding the Date from its ticks keeps the UTC clock value but sets the Kind
                ' to Unspecified.
                varInstelling.DatumtijdLaatstGewijzigd = New Date(datumLong)
                _UnitOfWork.Instelling.Update(varInstelling)

                For Each taal In _talen
                    _UnitOfWork.Taal.Update(taal)
                Next
                ' One Commit saves the settings, the languages, the removals and any print-field
                ' changes that were queued earlier.
                _UnitOfWork.Commit()
                ' Clearing the cache makes the next InstanceGet reload the settings from the
                ' database.
                varInstelling = Nothing
            Catch ex As Exception
                Throw
            End Try

            ' Sent only after a successful commit, with CrudActie.update. GetObservableObject now
            ' returns Nothing.
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.update, "Update()", ""))
        End Sub

        Public Sub WijzigBellVillaCommissie(bellvillaCommissie As Boolean)
            varInstelling.BellVillaZonderCommissie = bellvillaCommissie
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBellVillaCommissie()", bellvillaCommissie))
        End Sub


        Public Sub WijzigCanCreateBookingBookingForOther(canCreateBookingBookingForOther As Boolean)
            varInstelling.CanCreateBookingBookingForOther = canCreateBookingBookingForOther
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBellVillaCommissie()", canCreateBookingBookingForOther))

        End Sub

        Public Sub WijzigOnlinebetalenActief(actief As Boolean)
            varInstelling.OnlinebetalenActief = actief
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOnlinebetalenActief()", actief))

        End Sub

        Public Sub WijzigOnlinebetalenLogin(login As String)
            ' Precondition: a provider must be chosen first, because .Value on an empty nullable
            ' throws InvalidOperationException. For the provider tested here the text is stored as
            ' the API key; for any other provider it is stored as the login.
            If varInstelling.OnlineBetalenProvider.Value = PaymentProvider.CCV Then
                varInstelling.CcvApiKey = login
            Else
                varInstelling.OnlinebetalenLogin = login
            End If
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOnlinebetalenLogin()", login))

        End Sub
        Public Sub WijzigOnlinebetalenWachtwoord(wachtwoord As String)
            varInstelling.OnlinebetalenWachtwoord = wachtwoord
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOnlinebetalenWachtwoord()", wachtwoord))
        End Sub

        Public Sub WijzigOnlineBetaalmogelijkheden(mogelijkheden As OnlineBetaalMogelijkheden)
            varInstelling.OnlineBetaalmogelijkheden = mogelijkheden
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOnlineBetaalmogelijkheden()", mogelijkheden))
        End Sub

        Public Sub WijzigOnlineBetalenBedrag(bedrag As BetaalBedrag)
            varInstelling.OnlineBetalenBedrag = bedrag
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOnlineBetalenBedrag()", bedrag))
        End Sub

        ''' <summary>
        ''' Nothing clears the provider. That makes WijzigOnlinebetalenLogin throw until a provider
        ''' is set again.
        ''' </summary>
        Public Sub WijzigOnlineProvider(paymentProvider As Nullable(Of PaymentProvider))
            varInstelling.OnlineBetalenProvider = paymentProvider
            ' Passes True as the first ViewUpdateArgs argument, like the down-payment setters.
            ' Most other setters pass False.
            Notify(GetObservableObject, New ViewUpdateArgs(True, CrudActie.none, "WijzigOnlineProvider()", paymentProvider))
        End Sub


        Public Sub WijzigOnlineBetalenDirectInBoekhouding(directInBoekhouden As Boolean)
            varInstelling.OnlineBetalenDirectInBoekhouding = directInBoekhouden
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOnlineBetalenDirectInBoekhouding()", directInBoekhouden))
        End Sub

        Public Sub WijzigAlgemeneVoorwaarden(url As String)
            varInstelling.Algemenevoorwaarden = url
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigAlgemeneVoorwaarden()", url))
        End Sub

        Public Sub WijzigBepaalAanvullendeFactuurdatum(bepaalFactuurdatum As BepaalFactuurdatum)
            varInstelling.BepaalAanvullendeFactuurDatum = bepaalFactuurdatum
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBepaalAanvullendeFactuurdatum()", bepaalFactuurdatum))
        End Sub

        Public Sub WijzigBepaalAnnuleringFactuurdatum(bepaalFactuurdatum As BepaalFactuurdatum)
            varInstelling.BepaalAnulleringFactuurDatum = bepaalFactuurdatum
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBepaalAnulleringFactuurDatum()", bepaalFactuurdatum))
        End Sub

        Public Sub WijzigBepaalFactuurdatum(BepaalFactuurdatum As BepaalFactuurdatum)
            varInstelling.BepaalFactuurDatum = BepaalFactuurdatum
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBepaalFactuurdatum()", BepaalFactuurdatum))
        End Sub

        Public Sub WijzigBerekenProvisieInEx(checked As Boolean)
            varInstelling.ProvisieOpBasisVanExclusiefBedrag = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBerekenProvisieInEx()", checked))
        End Sub

        Public Sub WijzigBerekendeProvisieIsExclusiefBtw(checked As Boolean)
            varInstelling.BerekendeProvisieIsExclusiefBtw = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBerekendeProvisieIsExclusiefBtw()", checked))
        End Sub

        Public Sub WijzigOmzetGroepGeen(groepen As String)
            varInstelling.CashRegisterGeen = groepen
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOmzetGroepGeen()", groepen))
        End Sub

        Public Sub WijzigOmzetGroepLaag(groepen As String)
            varInstelling.CashRegisterLaag = groepen
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOmzetGroepLaag()", groepen))
        End Sub

        Public Sub WijzigOmzetGroepHoog(groepen As String)
            varInstelling.CashRegisterHoog = groepen
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOmzetGroepHoog()", groepen))
        End Sub

        Public Sub BetalenViaMijnOmgeving(checked As Boolean)
            varInstelling.BetalenViaMijnOmgeving = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "CanCreateBookingOwner()", checked))
        End Sub

        Public Sub CanCreateBookingOwner(checked As Boolean)
            varInstelling.CanCreateBookingOwners = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "CanCreateBookingOwner()", checked))

        End Sub

        Public Sub WijzigOmzetGroepOverig(groepen As String)
            varInstelling.CashRegisterOverig = groepen
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOmzetGroepOverig()", groepen))
        End Sub

        Public Sub WijzigCashRegisterTicketsToNewInvoice(newvalue As Boolean)
            varInstelling.CashRegisterTicketsToNewInvoice = newvalue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCashRegisterTicketsToNewInvoice()", newvalue))
        End Sub


        Public Sub WijzigCashRegisterSplitTicketsPerTraveler(newvalue As Boolean)
            varInstelling.CashRegisterSplitTicketsPerTraveler = newvalue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCashRegisterSplitTicketsPerTraveler()", newvalue))
        End Sub

        ''' <summary>
        ''' Stores a BTW percentage ID, not a percentage.
        ''' </summary>
        Public Sub WijzigBtwTariefEindAfrekening(id As Integer)
            varInstelling.BtwPercentageEindafrekening = id
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBtwTariefEindAfrekening()", id))
        End Sub

        Public Sub WijzigDatumLaatsteExport(datumtijd As DateTime)
            varInstelling.LaatsteExport = datumtijd
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigDatumLaatsteExport()", datumtijd))
        End Sub


        Public Sub WijzigGrootboekrekeningProvisie(grootboek As Integer)
            varInstelling.GrootboekrekeningEindafrekening = grootboek
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigGrootboekrekeningProvisie()", grootboek))
        End Sub


        Public Sub WijzigNaam(naam As String)
            varInstelling.Naam = naam
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigNaam()", naam))
        End Sub

        Public Sub WijzigBtwPlichtig(btwPlichtig As Boolean)
            varInstelling.BtwPlichtig = btwPlichtig
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBtwPlichtig()", btwPlichtig))
        End Sub

        ''' <summary>
        ''' Also stores an ID, which refers to a BTW rate record.
        ''' </summary>
        Public Sub WijzigBtwTariefAccommodatieDefault(btwTariefID As Integer)
            varInstelling.BtwPercentageAccommodaties = btwTariefID
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBtwTariefAccommodatieDefault()", btwTariefID))
        End Sub


        Public Sub WijzigPrijzenInclusiefBtw(inclusief As Boolean)
            varInstelling.PrijzenInclusiefBtw = inclusief
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigPrijzenInclusiefBtw()", inclusief))
        End Sub

        Public Sub WijzigAdres(adres As String)
            varInstelling.Adres = adres
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigAdres()", adres))
        End Sub

        Public Sub WijzigPostcodePlaats(postcodePlaats As String)
            varInstelling.PostcodePlaats = postcodePlaats
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigPostcodePlaats()", postcodePlaats))
        End Sub

        ''' <summary>
        ''' Update compares this time with Vertrektijd, so the two must be consistent before saving.
        ''' </summary>
        Public Sub wijzigAankomsttijd(value As Date?)
            varInstelling.Aankomsttijd = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "wijzigAankomsttijd()", value))
        End Sub

        Public Sub WijzigSenior(editValue As Integer?)
            varInstelling.Senior = editValue
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigSenior()", editValue))
        End Sub

        Public Sub SuccessUrl(text As String)
            varInstelling.OnlinebetalenSuccessUrl = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "SuccessUrl()", text))
        End Sub
        Public Sub FailedUrl(text As String)
            varInstelling.OnlinebetalenFailedUrl = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "FailedUrl()", text))
        End Sub


        Public Sub WijzigFacility2Username(username As String)
            varInstelling.Facility2Username = username
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigFacility2Username()", username))
        End Sub

        Public Sub WijzigFacility2Password(password As String)
            varInstelling.Facility2Password = password
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigFacility2Password()", password))
        End Sub

        Public Sub WijzigKeyplayUsername(username As String)
            varInstelling.KeyplanUsername = username
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKeyplayUsername()", username))
        End Sub

        Public Sub WijzigKeyplanPassword(password As String)
            varInstelling.KeyplanPassword = password
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKeyplanPassword()", password))
        End Sub

        Public Sub WijzigKeyplayCompanyID(id As String)
            varInstelling.KeyplanCompanyId = id
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKeyplayCompanyID()", id))
        End Sub

        Public Sub WijzigWebhotelierUsername(username As String)
            varInstelling.WebhotelierUsername = username
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigWebhotelierUsername()", username))
        End Sub

        Public Sub WijzigCubilisVerwerkModifications(checked As Boolean)
            ' In VB, CInt(True) is -1 and CInt(False) is 0. A checked box therefore stores -1, not
            ' 1.
            varInstelling.CubilisModificationsVerwerken = CInt(checked)
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCubilisVerwerkModifications()", checked))
        End Sub

        Public Sub WijzigCubilisVerwerkCancellations(checked As Boolean)
            ' Same conversion as above: True is stored as -1 and False as 0.
            varInstelling.CubilisCancellationsVerwerken = CInt(checked)
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCubilisVerwerkCancellations()", checked))
        End Sub

        Public Sub WijzigWebhotelierPassword(password As String)
            varInstelling.WebhotelierPassword = password
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigWebhotelierPassword()", password))
        End Sub

        Public Sub WijzigWebhotelierVoorraadNaarPms(voorraadNaarPms As Boolean)
            varInstelling.WebhotelierToPMS = voorraadNaarPms
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "chkWebhotelierVoorraadNaarPms()", voorraadNaarPms))
        End Sub

        Public Sub WijzigWebhotelierPropertyCode(id As String)
            varInstelling.WebhotelierPropertyCode = id
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigWebhotelierPropertyCode()", id))
        End Sub

        Public Sub WijzigKeyplaySynchroniseren(checked As Boolean)
            varInstelling.EnableKeyplanSync = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKeyplaySynchroniseren()", checked))
        End Sub

        Public Sub WijzigSmartHotelAgentSine(smartHotelAgentSine As String)
            varInstelling.SmartHotelAgentSine = smartHotelAgentSine
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigSmartHotelAgentSine()", smartHotelAgentSine))
        End Sub

        Public Sub WijzigSmartHotelUrl(url As String)
            varInstelling.SmartHotelUrl = url
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigSmartHotelUrl()", url))
        End Sub


        Public Sub WijzigSmartHotelHotelCode(smartHotelHotelCode As String)
            varInstelling.SmartHotelHotelCode = smartHotelHotelCode
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigSmartHotelHotelCode()", smartHotelHotelCode))
        End Sub

        Public Sub WijzigSmartHotelPassword(smartHotelPassword As String)
            varInstelling.SmartHotelPassword = smartHotelPassword
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigSmartHotelPassword()", smartHotelPassword))
        End Sub

        Public Sub WijzigSmartHotelApiKey(v As String)
            varInstelling.SmartHotelAPIKey = v
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigSmartHotelApiKey()", v))
        End Sub

        Public Sub WijzigPrefixFactuurnummer(v As String)
            varInstelling.InvoicePrefix = v
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigPrefixFactuurnummer()", v))
        End Sub

        Public Sub WijzigNewPricingFromArrival(arrival As Date?)
            varInstelling.UseNewPricingFromArrival = arrival
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigNewPricingFromArrival()", arrival))
        End Sub

        ''' <summary>
        ''' This setter sends no notification, so views are not told about a version change.
        ''' </summary>
        Public Sub WijzigVersie(versie As Decimal)
            varInstelling.Versie = versie
        End Sub

        Public Sub wijzigVertrektijd(value As Date?)
            varInstelling.Vertrektijd = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "wijzigVertrektijd()", value))
        End Sub

        ''' <summary>
        ''' Percentage and amount exclude each other. Setting a percentage clears the amount. For
        ''' example, a percentage of 30 leaves AanbetalingsBedrag at Nothing.
        ''' </summary>
        Public Sub wijzigAanbetalingspercentage(value As Decimal?)
            varInstelling.Aanbetalingspercentage = value
            varInstelling.AanbetalingsBedrag = Nothing
            Notify(GetObservableObject, New ViewUpdateArgs(True, CrudActie.none, "Wijzigaanbetalingspercentage()", value))
        End Sub

        ''' <summary>
        ''' Splits the list by ID. Rows with ID 0 are inserted and all others are updated. This
        ''' method calls no Commit itself; the Commit in Update saves them together with the
        ''' settings.
        ''' </summary>
        Public Sub UpdatePrintFields(printFields As List(Of PrintField))
            _UnitOfWork.PrintField.UpdateAll(printFields.Where(Function(p) Not p.ID = 0))
            _UnitOfWork.PrintField.InsertAll(printFields.Where(Function(p) p.ID = 0))
        End Sub

        ''' <summary>
        ''' The opposite of wijzigAanbetalingspercentage: setting an amount of 100 clears the
        ''' percentage, so only one of the two is ever filled.
        ''' </summary>
        Public Sub wijzigAanbetalingsbedrag(value As Decimal?)
            varInstelling.Aanbetalingspercentage = Nothing
            varInstelling.AanbetalingsBedrag = value
            Notify(GetObservableObject, New ViewUpdateArgs(True, CrudActie.none, "Wijzigaanbetalingspercentage()", value))
        End Sub

        Public Sub wijzigAanbetalingsperiode(value As Integer?)
            varInstelling.Aanbetalingsperiode = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "wijzigAanbetalingsperiode()", value))
        End Sub

        Public Sub wijzigOptieperiode(value As Integer?)
            varInstelling.Optieperiode = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "wijzigOptieperiode()", value))
        End Sub

        Public Sub wijzigOptieVoorNa(value As VoorNa)
            varInstelling.OptieVoorNa = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "wijzigOptieVoorNa()", value))
        End Sub


        Public Sub wijzigAanbetalingVoorNa(value As VoorNa)
            varInstelling.AanbetalingsVoorNa = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Wijzigaanbetalingspercentage()", value))
        End Sub

        Public Sub wijzigAanbetalingDatumsoort(value As DatumSoort)
            varInstelling.AanbetalingsDatumsoort = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Wijzigaanbetalingspercentage()", value))
        End Sub

        ''' <summary>
        ''' Sets the payment period in Betaalperiode; the down-payment period has its own setter
        ''' above.
        ''' </summary>
        Public Sub wijzigBetalingsperiode(value As Integer?)
            varInstelling.Betaalperiode = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "wijzigAanbetalingsperiode()", value))
        End Sub

        Public Sub wijzigBetalingVoorNa(value As VoorNa)
            varInstelling.BetaalVoorNa = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Wijzigaanbetalingspercentage()", value))
        End Sub

        Public Sub wijzigBetalingDatumsoort(value As DatumSoort)
            varInstelling.BetaalDatumsoort = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Wijzigaanbetalingspercentage()", value))
        End Sub
        Public Sub WijzigIban(iban As String)
            varInstelling.Iban = iban
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigIban()", iban))

        End Sub

        Public Sub WijzigBic(bic As String)
            varInstelling.Bic = bic
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBic()", bic))

        End Sub

        Public Sub wijzigOptieDatumsoort(value As DatumSoort)
            varInstelling.OptieDatumsoort = value
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "wijzigOptieDatumsoort()", value))
        End Sub

        Public Sub WijzigHousekeeping1Naam(Housekeeping1 As String)
            varInstelling.HouseKeeping1Naam = Housekeeping1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigHousekeeping1Naam()", Housekeeping1))
        End Sub

        Public Sub WijzigHousekeeping2Naam(Housekeeping1 As String)
            varInstelling.HouseKeeping2Naam = Housekeeping1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigHousekeeping2Naam()", Housekeeping1))
        End Sub

        Public Sub WijzigHousekeeping3Naam(Housekeeping1 As String)
            varInstelling.HouseKeeping3Naam = Housekeeping1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigHousekeeping3Naam()", Housekeeping1))
        End Sub

        Public Sub WijzigHousekeeping4Naam(Housekeeping1 As String)
            varInstelling.HouseKeeping4Naam = Housekeeping1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigHousekeeping4Naam()", Housekeeping1))
        End Sub

        Public Sub WijzigHousekeeping5Naam(Housekeeping1 As String)
            varInstelling.HouseKeeping5Naam = Housekeeping1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigHousekeeping5Naam()", Housekeeping1))
        End Sub

        Public Sub WijzigVrijveld1Naam(vrijveld1 As String)
            varInstelling.Vrijveld1Naam = vrijveld1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVrijveld1Naam()", vrijveld1))
        End Sub

        Public Sub WijzigVrijveld2Naam(vrijveld1 As String)
            varInstelling.Vrijveld2Naam = vrijveld1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVrijveld2Naam()", vrijveld1))
        End Sub

        Public Sub WijzigVrijveld3Naam(vrijveld1 As String)
            varInstelling.Vrijveld3Naam = vrijveld1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVrijveld3Naam()", vrijveld1))
        End Sub

        Public Sub WijzigVrijveld4Naam(vrijveld1 As String)
            varInstelling.Vrijveld4Naam = vrijveld1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVrijveld4Naam()", vrijveld1))
        End Sub

        Public Sub WijzigVrijveld5Naam(vrijveld1 As String)
            varInstelling.Vrijveld5Naam = vrijveld1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVrijveld5Naam()", vrijveld1))
        End Sub

        Public Sub WijzigVrijveld1(vrijveld1 As String)
            varInstelling.Vrijveld1 = vrijveld1
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVrijveld1()", vrijveld1))
        End Sub

        Public Sub WijzigVrijveld2(vrijveld2 As String)
            varInstelling.Vrijveld2 = vrijveld2
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Wijzigvrijveld2()", vrijveld2))
        End Sub

        Public Sub WijzigVrijveld3(vrijveld3 As String)
            varInstelling.Vrijveld3 = vrijveld3
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Wijzigvrijveld3()", vrijveld3))
        End Sub

        Public Sub WijzigVrijveld4(vrijveld4 As String)
            varInstelling.Vrijveld4 = vrijveld4
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Wijzigvrijveld4()", vrijveld4))
        End Sub

        Public Sub WijzigVrijveld5(vrijveld5 As String)
            varInstelling.Vrijveld5 = vrijveld5
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Wijzigvrijveld5()", vrijveld5))

        End Sub


        ''' <summary>
        ''' Stores the value that prices are rounded to in RoundPricesTo.
        ''' </summary>
        Public Sub WijzigAfronden(afronden As Decimal)
            varInstelling.RoundPricesTo = afronden
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigAfronden()", afronden))
        End Sub

        Public Sub WijzigCatRelationApiKey(apikey As String)
            varInstelling.CatRelationApiKey = apikey
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCatRelationApiKey()", apikey))
        End Sub

        Public Sub WijzigCatUrl(caturl As String)
            varInstelling.CatUrl = caturl
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCatUrl()", caturl))
        End Sub

        Public Sub WijzigKoppelingAdministratie(administratie As String)
            varInstelling.KoppelingAdministratie = administratie
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKoppelingAdministratie()", administratie))
        End Sub

        Public Sub WijzigKoppelingDbType(dbType As DbType)
            varInstelling.KoppelingDBType = dbType
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKoppelingDbType()", dbType))
        End Sub

        Public Sub WijzigNuvoposImportOnCheckout(checked As Boolean)
            varInstelling.NuvoposImportOnCheckout = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "NuvoposImportOnCheckout()", checked))
        End Sub

        Public Sub WijzigNuvoposExportOnCheckin(checked As Boolean)
            varInstelling.NuvoposExportOnCheckin = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigNuvoposExportOnCheckin()", checked))
        End Sub

        Public Sub WijzigKoppelingGebruiker(gebruiker As String)
            varInstelling.KoppelingGebruiker = gebruiker
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKoppelingGebruiker()", gebruiker))
        End Sub

        Public Sub WijzigKoppelingServer(server As String)
            varInstelling.KoppelingServer = server
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKoppelingServer()", server))
        End Sub

        Public Sub WijzigKoppelingWachtwoord(wachtwoord As String)
            varInstelling.KoppelingWachtwoord = wachtwoord
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKoppelingWachtwoord()", wachtwoord))
        End Sub

        ''' <summary>
        ''' The image is converted to a byte array through DrawingUtils before it is stored. Nothing
        ''' removes the logo. Observers receive the Image that was passed in, not the bytes.
        ''' </summary>
        Public Sub WijzigLogo(logo As Image)
            If logo IsNot Nothing Then
                varInstelling.Logo = DrawingUtils.ConvertToByteArray(logo)
            Else
                varInstelling.Logo = Nothing
            End If
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigLogo()", logo))
        End Sub

        Public Sub WijzigVolgendReserveringnummer(volgendReserveringnummer As Integer)
            ' Accepts at most eight digits: 99999999 is stored and 100000000 throws. The check
            ' runs before any state changes, so a rejected number leaves both the flag and the
            ' settings untouched.
            If volgendReserveringnummer > 99999999 Then Throw New InstellingenException(My.Resources.ControllerStrings.HetVolgendReserveringnummerIsTeGrootEnMagM)
            _volgendReserveringnummerGewijzigd = True
            varInstelling.VolgendReserveringnummer = volgendReserveringnummer
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVolgendFactuurnummer()", volgendReserveringnummer))
        End Sub

        Public Sub WijzigVolgendFactuurnummer(volgendFactuurnummer As Integer)
            ' Same eight-digit limit as the reservation number, checked before the flag and the
            ' value change.
            If volgendFactuurnummer > 99999999 Then Throw New InstellingenException(My.Resources.ControllerStrings.HetVolgendReserveringnummerIsTeGrootEnMagM)
            _volgendFactuurnummerGewijzigd = True
            varInstelling.VolgendFactuurnummer = volgendFactuurnummer
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVolgendFactuurnummer()", volgendFactuurnummer))
        End Sub

        Public Sub WijzigArrangementKeuzeTonen(tonen As Boolean)
            varInstelling.ShowArrangementChooser = tonen
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigArrangementKeuzeTonen()", tonen))
        End Sub

        Public Sub WijzigRateplanRequired(rateplanRequired As Boolean)
            varInstelling.RateplanRequired = rateplanRequired
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigRateplanRequired()", rateplanRequired))
        End Sub


        Public Sub WijzigKeyplanV2(gebruikV2 As Boolean)
            varInstelling.KeyplanV2 = gebruikV2
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigKeyplanV2()", gebruikV2))
        End Sub

        Public Sub WijzigVeltetroMCNummer(text As String)
            varInstelling.VeltetroMCNummer = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVeltetroMCNummer()", text))

        End Sub

        Public Sub WijzigVeltetroBenutzername(text As String)
            varInstelling.VeltetroBenutzername = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigVeltetroBenutzername()", text))
        End Sub

        Public Sub WijzigFertatelKennwort(text As String)
            varInstelling.VeltetroKennwort = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "FertatelKennwort()", text))
        End Sub

        Public Sub WijzigVeltetroGemeindeNummer(text As Integer)
            varInstelling.VeltetroGemeindenummer = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "VeltetroGemeindeNummer()", text))
        End Sub

        Public Sub WijzigBetriebskennzeichen(text As String)
            varInstelling.VeltetroBetriebsKennzeichen = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "Betriebskennzeichen()", text))
        End Sub

        Public Sub WijzigMeldescheinnummernMin(text As Integer)
            varInstelling.VeltetroMeldescheinnummerMin = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "VeltetroMeldescheinnummerMin()", text))
        End Sub

        Public Sub WijzigMeldescheinnummernMax(text As Integer)
            varInstelling.VeltetroMeldescheinnummerMax = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigMeldescheinnummernMax()", text))
        End Sub

        Public Sub WijzigTemplateText(text As String)
            varInstelling.TemplateText = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigTemplateText()", text))
        End Sub

        Public Sub WijzigAccommodatieRegelsStandaardOpSlot(checked As Boolean)
            varInstelling.AccommodatieRegelsOpSlotBijOpslaan = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigAccommodatieRegelsStandaardOpSlot()", checked))
        End Sub

        Public Sub WijzigBlokkeringenMetTijd(checked As Boolean)
            varInstelling.BlokkeringenOpTijd = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigBlokkeringenMetTijd()", checked))
        End Sub

        ''' <summary>
        ''' CType maps the index number directly onto CatPinNumberType, so the order of the choices
        ''' in the view must match the enum's underlying values.
        ''' </summary>
        Public Sub WijzigCatPinType(selectedIndex As Integer)
            varInstelling.CatPinNumberType = CType(selectedIndex, CatPinNumberType)
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCatPinType()", selectedIndex))
        End Sub

        Public Sub WijzigStEndUsername(username As String)
            varInstelling.StEnDUsername = username
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigStEndUsername()", username))
        End Sub

        Public Sub WijzigStEndPassword(password As String)
            varInstelling.StEnDPassword = password
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigStEndPassword()", password))
        End Sub


        Public Sub WijzigStenDUrl(url As String)
            varInstelling.StEnDCustomFields = url
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigStenDUrl()", url))
        End Sub

        Public Sub WijzigStEndIdentifier(identifier As String)
            varInstelling.StEnDIdentifierType = identifier
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigStEndIdentifier()", identifier))
        End Sub

        Public Sub WijzigStEndTemplate(template As String)
            varInstelling.StEnDTemplateId = template
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigStEndTemplate()", template))
        End Sub

        Public Sub WijzigCatCardType(cardType As String)
            varInstelling.CatCardTypeId = cardType
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCatOnline()", cardType))
        End Sub

        Public Sub WijzigCatOnline(checked As Boolean)
            varInstelling.CatSyncOnline = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCatOnline()", checked))
        End Sub

        Public Sub WijzigPreferNotConnectedOnSundays(checked As Boolean)
            varInstelling.PreferNotConnectedOnSundays = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigPreferNotConnectedOnSundays()", checked))
        End Sub


        ''' <summary>
        ''' The amount is stored as it is passed in.
        ''' </summary>
        Public Sub WijzigPreferNotConnectedOnSundaysFromAmount(amount As Integer)
            varInstelling.PreferNotConnectedOnSundaysFromAmount = amount
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigPreferNotConnectedOnSundays()",
                                                           amount))
        End Sub


        Public Sub WijzigCashRegisterBetalingen(text As String)
            varInstelling.CashRegisterBetalingen = text
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigCashRegisterBetalingen()", text))
        End Sub

        ''' <summary>
        ''' Stores a payment-method ID in OnlineBetalenBetaalwijze.
        ''' </summary>
        Public Sub OnlineBetalenBetaalwijze(id As Integer)
            varInstelling.OnlineBetalenBetaalwijze = id
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "OnlineBetalenBetaalwijze()", id))
        End Sub

#Region "Landen"

        ''' <summary>
        ''' Loads all Taal rows through the shared instance's unit of work, not this instance's.
        ''' InstanceGet must therefore have set varController._UnitOfWork first.
        ''' </summary>
        Public Sub ReadLanden()
            _talen = (From k In varController._UnitOfWork.Taal.FindAll()
                     Select k).ToList
        End Sub

        ''' <summary>
        ''' Returns a new Taal obtained from the working list's AddNew. Update removes it again if
        ''' its description is still blank at save time.
        ''' </summary>
        Public Function AddLand() As Taal
            Return _talen.AddNew
        End Function

        ''' <summary>
        ''' A negative index, such as -1 when nothing is selected, is ignored. An index at or beyond
        ''' Count throws ArgumentOutOfRangeException. The row is removed from both the unit of work
        ''' and the list so that the two stay in step.
        ''' </summary>
        Public Sub RemoveLand(index As Integer)
            If index < 0 Then Exit Sub
            _UnitOfWork.Taal.Remove(_talen(index))
            _talen.RemoveAt(index)
        End Sub

        ''' <summary>
        ''' An index at or past the end of the list gets a new Taal from AddLand. For example, with
        ''' three rows an index of 3 creates a fourth row and sets its description.
        ''' </summary>
        Public Sub WijzigTaalOmschrijving(index As Integer, omschrijving As String)
            Dim taal As Taal
            If _talen.Count <= index Then
                taal = AddLand()
            Else
                taal = _talen(index)
            End If
            taal.Omschrijving = omschrijving
        End Sub

        ''' <summary>
        ''' Works like WijzigTaalOmschrijving. A row that only gets a code and no description is
        ''' still removed by the blank-description cleanup in Update.
        ''' </summary>
        Public Sub WijzigTaalCode(index As Integer, code As String)
            Dim taal As Taal
            If _talen.Count <= index Then
                taal = AddLand()
            Else
                taal = _talen(index)
            End If
            taal.Code = code
        End Sub

#End Region

        ''' <summary>
        ''' Set after the first Dispose, so further calls do nothing.
        ''' </summary>
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The unit of work is released only on an explicit Dispose (disposing True) and only
            ' once.
            If Not Me.disposedValue Then
                If disposing Then
                    _UnitOfWork.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ''' <summary>
        ''' The public entry point for IDisposable. It releases the unit of work that this
        ''' controller holds.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

        ''' <summary>
        ''' Like the two setters below, this stores a True/False value in Instelling and then
        ''' notifies observers.
        ''' </summary>
        Public Sub WijzigOwnerCanCreateContentUpdates(checked As Boolean)
            varInstelling.OwnerCanCreateContentUpdates = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOwnerCanCreateContentUpdates()", checked))
        End Sub

        Public Sub WijzigOwnerCanCreateBlocks(checked As Boolean)
            varInstelling.OwnerCanCreateBlocks = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOwnerCanCreateBlocks()", checked))
        End Sub

        Public Sub WijzigOwnerCanApproveOptions(checked As Boolean)
            varInstelling.OwnerCanApproveOptions = checked
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.none, "WijzigOwnerCanApproveOptions()", checked))
        End Sub


        ''' <summary>
        ''' With a unit of work, it first refreshes the tracked entity from the database, then
        ''' queries it again on that same unit of work, including the BTW paths. Without one, it
        ''' reads through a short-lived unit of work.
        ''' </summary>
        Public Async Function RefreshInstellingAsync() As Task
            If _UnitOfWork IsNot Nothing Then
                ' RefreshAsync works on the entity that is currently cached. The query on the next
                ' line then replaces the reference.
                Await _UnitOfWork.Instelling.RefreshAsync(varInstelling)
                varInstelling = Await GetInstellingAsync(_UnitOfWork)
            Else
                ' Reached only when _UnitOfWork is Nothing. The result then belongs to no unit of
                ' work held by this controller.
                varInstelling = Await GetInstellingAsync()
            End If
        End Function

        ''' <summary>
        ''' The Await sits inside Using, so the unit of work is disposed only after the query has
        ''' finished. FirstOrDefaultAsync gives Nothing when the table is empty.
        ''' </summary>
        Private Shared Async Function GetInstellingAsync() As Task(Of Instelling)
            Using uow As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return Await uow.Instelling.IncludeOptimizedByPath("BtwPercentage").IncludeOptimizedByPath("BtwPercentage1").Select(Function(i) i).FirstOrDefaultAsync()
            End Using
        End Function

        ''' <summary>
        ''' The async form of GetInstelling(unitOfWork). The entity belongs to the caller's unit of
        ''' work, so a later Commit on it saves the changes.
        ''' </summary>
        Public Shared Async Function GetInstellingAsync(unitOfWork As IUnitOfWork) As Task(Of Instelling)
            Return Await unitOfWork.Instelling.IncludeOptimizedByPath("BtwPercentage").IncludeOptimizedByPath("BtwPercentage1").Select(Function(i) i).FirstOrDefaultAsync()
        End Function
    End Class
End Namespace
