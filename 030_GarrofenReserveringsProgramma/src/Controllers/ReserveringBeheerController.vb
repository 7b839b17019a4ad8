' Keeps one reservation open for editing in varReservering and saves it through a shared unit of
' work. Update and UpdateAsync follow the same order: MagOpslaan weighs warnings and any change
' someone else stored, the checks run, BeginOpslaan and a commit store the reservation, then a
' cancellation credit booking is added, refreshed, settled and committed. After that availability
' is updated and NaOpslaan moves the numbering settings on, writes the audit record and tells the
' views. VAT rates, cost types and settings are loaded lazily through the services the
' constructors set up. The Shared payment lookups each open and close their own unit of work.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Accommodations.Services
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.Factories
Imports Garrofen.Data.Models.Types
Imports Garrofen.Data.Models.Types.Enums
Imports Garrofen.Data.Models.Types.Enums.ProductTypes
Imports Garrofen.Models.Interfaces.Types
Imports Garrofen.Shared.Extensions
Imports Unity

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController
        Implements IDisposable

        ''' <summary>
        ''' Raised only through OnAfterBereken, with this controller as sender and EventArgs.Empty.
        ''' </summary>
        Public Event AfterBereken As EventHandler

        Public Property CanChangeDownloadStatus As Boolean = False Implements IReserveringBeheerController.CanChangeDownloadStatus
        ''' <summary>
        ''' ReadOnly, so only the constructors assign it.
        ''' </summary>
        Private ReadOnly _bookkeepingConroller As IBookkeepingController
#Region "Properties"
        ''' <summary>
        ''' The lazy _settings and _settingsOnline read this on their first Value, so both
        ''' constructors assign it before anything can touch those Lazy fields.
        ''' </summary>
        Private ReadOnly _settingsController As ISettingsController
        ''' <summary>
        ''' Service fields assigned once by either constructor: passed in by the injecting one,
        ''' resolved from the root container by the parameterless one.
        ''' </summary>
        Private _accommodatieLijstController As IAccommodationController
        Private _actionController As IActionController
        Private _rateplanController As IRateplanController
        Private _customerController As ICustomerController
        Private _costController As ICostsController
        Private _vatController As IVatController
        Private _priceController As IPriceController
        Private _arrangementController As IArrangementController
        Private _sleepPlaceService As ISleepPlaceService

        ''' <summary>
        ''' The reservation every save step works on. When it is Nothing, MagOpslaan refuses and
        ''' Update returns (Nothing, Nothing).
        ''' </summary>
        Private varReservering As Reservering
        ''' <summary>
        ''' One unit of work per controller instance. A single Update commits it once, or three
        ''' times when a cancellation credit booking is made.
        ''' </summary>
        Private _UnitOfWork As IUnitOfWork
        ''' <summary>
        ''' Both constructors set DeliverMessageDirect to False on it right after obtaining it.
        ''' </summary>
        Private _UpdateChannels As IUpdateChannelsHelper
        Private _ReservationController As IReservationController
        Private _calculatePrice As ICalculatePrice
        Private _isOwner As Boolean

        ''' <summary>
        ''' Each Lazy runs its query on the first .Value only, and later reads reuse the loaded
        ''' result for the life of the controller.
        ''' </summary>
        Private _activePercentages As Lazy(Of List(Of BtwPercentage))
        ''' <summary>
        ''' Keyed by cost type ID. ToDictionary throws on a duplicate ID, so the first AllCosts call
        ''' fails if FetchAll returns one.
        ''' </summary>
        Private _allCosts As Lazy(Of Dictionary(Of Integer, ExtraKosten))
        Public _settings As Lazy(Of InstellingBase)
        Private _settingsOnline As Lazy(Of InstellingenOnline)

#End Region
        Private _needsSave As Boolean = False
        ''' <summary>
        ''' NaOpslaan clears this after every save.
        ''' </summary>
        Private skipExtraKostenCheck As Boolean = False
        ''' <summary>
        ''' Caches keyed by the ID of the arrangement, action or rate plan.
        ''' </summary>
        Private _arrangements As New Dictionary(Of Integer, Arrangement)
        Private _actions As New Dictionary(Of Integer, Actie)
        Private _rateplans As New Dictionary(Of Integer, Rateplan)
        Public Const ImportTorTekst As String = "IMPORT TOR, HANDMATIG KOPPELEN: "
        Private _inWijzigActies As Boolean
        Private _isExtraOrder As Boolean
        Private _DisableAddEmptyRegel As Boolean
        Private _InWijzigTouroperator As Boolean
        Private _DisableBereken As Boolean
        Private Const AutoCostAddedForRateplan As String = "Added for rateplan"
        ''' <summary>
        ''' Nullable so that Nothing can mean "not set". NaOpslaan puts it back to Nothing after
        ''' each save.
        ''' </summary>
        Private _Ingecheckedgewijzigd As Boolean?
        Private _CustomerEarlierReservations As Integer?
        Private Berekend As Boolean = False
        Private _disableAccommodationCalculation As Boolean
        Private _DisableBerekenRegel As Boolean
        Private DisableBerekenKostenInHuurAantalBepaling As Boolean
        Private DisableBerekenTotalen As Boolean
        Private DisableBerekenKostenInHuurSamenvoegen As Boolean
        Private touroperatorcosts As KeyValuePair(Of Integer, List(Of Integer))
        Private actieAutomatischToegepast As Boolean
        Private _accs As New Dictionary(Of Integer, Accommodatie)
        Private DisableWerkAccommodatieRegelsBij As Boolean
        Private _GetCurrentDiscounts As KeyValuePair(Of String, List(Of Actie)) = Nothing
        Private _GetActions As New Dictionary(Of Integer, List(Of Actie))
        Private _GetCurrentRateplans As New Dictionary(Of String, List(Of Rateplan))
        ''' <summary>
        ''' Caches keyed by a string.
        ''' </summary>
        Private _cachedBoekingsTabelArr As New Dictionary(Of String, List(Of Boekingstabel))
        Private _cachedBoekingsTabel As New Dictionary(Of String, List(Of Boekingstabel))
        Private _accPrijsCache As New Dictionary(Of String, PrijsStatus)
        ''' <summary>
        ''' When True and the invoice number has reached the stored next number, NaOpslaan advances
        ''' that number. It is cleared after every save.
        ''' </summary>
        Private varFactuurnummerToekennen As Boolean
        Private _cancellationreason As String
        ''' <summary>
        ''' Cleared by NaOpslaan, so a cancellation is processed for one save only.
        ''' </summary>
        Private _VerwerkAnnulering As Boolean
        Private _AnnuleringBedrag As Decimal?
        Private _AnnuleringExtraKosten As ExtraKosten
        Private _cancellationLines As List(Of CancellationLine)
        Private _percentageAnnuleren As Decimal
        Private _SkipEindafrekeningCheck As Boolean
        Private _SkipAnnuleringCheck As Boolean
        Private _skipReizigerCheckIfItWasAlreadyWrong As Boolean
        Private _skipOutstandingCostsCheck As Boolean
        ''' <summary>
        ''' When True, NaOpslaan leaves the next reservation number in the settings untouched even
        ''' for a new reservation.
        ''' </summary>
        Private varReserveringNummerGewijzigd As Boolean
        Private varFactuurnummerGewijzigd As Boolean
        Private _DisableBerekenKostenInHuur As Boolean
        Private _BerekenGeblokkeerdeAccommodaties As Boolean
        Private _DisableChannelsForDelete As Boolean
        ''' <summary>
        ''' Flag of the IDisposable pattern, so a second Dispose call does nothing.
        ''' </summary>
        Private disposedValue As Boolean

        ''' <summary>
        ''' Opens its own UnitOfWork and disposes it on leaving Using. It returns the first payment
        ''' of the reservation with that journal post, or Nothing.
        ''' </summary>
        Public Shared Function FindBetalingByJournaalpostId(journaalpost As Integer, reserveringId As Integer) As Betaling
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return uow.Betaling.FindAll().Where(Function(b) b.Journaalpost = journaalpost And b.BetalingVanReservering = reserveringId).FirstOrDefault()
            End Using
        End Function

        ''' <summary>
        ''' TruncateTime compares calendar dates only, so a payment stored at 14:30 matches a
        ''' paydate of 09:00 on the same day. The amount must be exactly equal.
        ''' </summary>
        Public Shared Function FindBetalingForDateAndAmount(paydate As DateTime, amount As Decimal, reserveringId As Integer) As Boolean
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return uow.Betaling.FindAll().Where(Function(b) DbFunctions.TruncateTime(b.Datum) = DbFunctions.TruncateTime(paydate) AndAlso b.Bedrag = amount AndAlso b.BetalingVanReservering = reserveringId).Any()
            End Using
        End Function

        ''' <summary>
        ''' Same pattern as FindBetalingByJournaalpostId, matched on the external bookkeeping ID
        ''' instead.
        ''' </summary>
        Public Shared Function FindBetalingByExternalBookkeepingId(externalBookkeepingId As String, reserveringId As Integer) As Betaling
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return uow.Betaling.FindAll().Where(Function(b) b.ExternalBookkeepingId = externalBookkeepingId And b.BetalingVanReservering = reserveringId).FirstOrDefault()
            End Using
        End Function

        ''' <summary>
        ''' Returns the flag that Notify sets. It becomes False after a successful save, because
        ''' NaOpslaan notifies with CrudActie.Update.
        ''' </summary>
        Public Function NeedsSave() As Boolean Implements IModel.NeedsSave
            Return NeedsSave1
        End Function

        ''' <summary>
        ''' Create and None mark the reservation as needing a save, and Read, Update and Delete
        ''' clear that mark. Any other value leaves it as it was, and the base Notify passes the
        ''' call on in every case.
        ''' </summary>
        Public Overrides Sub Notify(observer As Reservering, viewUpdateArgs As ViewUpdateArgs)
            Select Case viewUpdateArgs.CrudActie
                Case CrudActie.Create
                    NeedsSave1 = True
                Case CrudActie.Read
                    NeedsSave1 = False
                Case CrudActie.Update
                    NeedsSave1 = False
                Case CrudActie.Delete
                    NeedsSave1 = False
                Case CrudActie.None
                    NeedsSave1 = True
            End Select
            MyBase.Notify(observer, viewUpdateArgs)
        End Sub

        ''' <summary>
        ''' Overridable, so a subclass can add work around raising the event.
        ''' </summary>
        Protected Overridable Sub OnAfterBereken()
            RaiseEvent AfterBereken(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' The first call triggers _costController.FetchAll through the lazy dictionary. Each call
        ''' returns a new list of the cached cost types.
        ''' </summary>
        Public Function AllCosts() As List(Of ExtraKosten) Implements IReserveringBeheerController.AllCosts
            Return _allCosts.Value.Values.ToList()
        End Function


#Region "Opslaan"
        ''' <summary>
        ''' Saves the reservation with its lines, payments and travellers and returns it with the
        ''' credit booking that AnnuleringVerwerken made for a processed cancellation (else Nothing),
        ''' saved with its settlement pair (VerrekenAnnulering).
        ''' strict first offers MeldingenVooropslaan to BeforeReserveringOpslaan, whose handler can
        ''' stop the save. When someone else saved the reservation after it was read, checkAction
        ''' decides (MagOpslaan). ignoreHistory leaves out the audit record; ignoreFacturatie skips
        ''' the invoice number check. A save that is stopped returns the unsaved reservation.
        ''' </summary>
        Public Function Update(checkAction As UpdateCheckAction, strict As Boolean, ignoreHistory As Boolean, Optional ignoreFacturatie As Boolean = False) As (Reservering, Reservering) Implements IReserveringBeheerController.Update
            ' Stays Nothing for a new reservation or when there is no connection string, and the
            ' audit record then gets an empty old value.
            Dim oud As Reservering = Nothing
            ' A refused save changes nothing in the unit of work and returns the reservation with
            ' no credit booking.
            If Not MagOpslaan(checkAction, strict, oud) Then Return (varReservering, Nothing)
            ' These run before BeginOpslaan, so whatever they set on the reservation goes into the
            ' first commit.
            ControleerReservering()
            ControleerReserveringnummer()
            If Not ignoreFacturatie Then ControleerFactuurnummer()
            Dim isNieuw = BeginOpslaan()
            ' The first commit stores the reservation itself, so a new one has its ID before the
            ' cancellation step runs.
            _UnitOfWork.Commit()
            Dim annulering = AnnuleringVerwerken()
            If annulering IsNot Nothing Then
                ' The credit booking is committed separately, after the reservation it relates to
                ' is already stored.
                _UnitOfWork.Reservering.Add(annulering)
                _UnitOfWork.Commit()
                ' The credit's invoice number comes from the database (trigger): read back for the reference.
                _UnitOfWork.Reservering.Refresh(annulering)
                ' The settlement between credit and original is saved by its own third commit.
                VerrekenAnnulering(annulering, varReservering)
                _UnitOfWork.Commit()
            End If
            ' MustUpdateAvailability compares the saved reservation with the stored version.
            ' Availability is updated only after every commit has succeeded.
            If MustUpdateAvailability(varReservering, oud) Then UpdateAvailability()
            ' Runs last, so the numbering settings move on and the views are told only once all
            ' commits are done. An exception in a commit skips it.
            NaOpslaan(isNieuw, oud, ignoreHistory)
            Return (varReservering, annulering)
        End Function

        ''' <summary>
        ''' Update with the database calls awaited.
        ''' </summary>
        Public Async Function UpdateAsync(checkAction As UpdateCheckAction, strict As Boolean, ignoreHistory As Boolean, Optional ignoreFacturatie As Boolean = False) As Task(Of (Reservering, Reservering)) Implements IReserveringBeheerController.UpdateAsync
            Dim oud As Reservering = Nothing
            If Not MagOpslaan(checkAction, strict, oud) Then Return (varReservering, Nothing)
            ControleerReservering()
            ' Only the number checks, the commits, the refresh, the cancellation step and the
            ' availability update are awaited. MagOpslaan, ControleerReservering, BeginOpslaan,
            ' VerrekenAnnulering and NaOpslaan run synchronously, in the same order as in Update.
            Await ControleerReserveringnummerAsync()
            If Not ignoreFacturatie Then Await ControleerFactuurnummerAsync()
            Dim isNieuw = BeginOpslaan()
            Await _UnitOfWork.CommitAsync()
            Dim annulering = Await AnnuleringVerwerkenAsync()
            If annulering IsNot Nothing Then
                _UnitOfWork.Reservering.Add(annulering)
                Await _UnitOfWork.CommitAsync()
                Await _UnitOfWork.Reservering.RefreshAsync(annulering)
                VerrekenAnnulering(annulering, varReservering)
                Await _UnitOfWork.CommitAsync()
            End If
            If MustUpdateAvailability(varReservering, oud) Then Await UpdateAvailabilityAsync()
            NaOpslaan(isNieuw, oud, ignoreHistory)
            Return (varReservering, annulering)
        End Function

        ''' <summary>
        ''' False when the save must not go on. StatusNaarFout sets the status to Fout and saves over
        ''' any change by someone else, as do Ignore and the other overwrite choices; ThrowException
        ''' throws on such a change; the rest ask ReserveringIsAlGewijzigd, whose Cancel stays True
        ''' (no save) unless a handler clears it. oud receives the stored version when there is one.
        ''' </summary>
        Private Function MagOpslaan(checkAction As UpdateCheckAction, strict As Boolean, ByRef oud As Reservering) As Boolean
            ' With no reservation there is nothing to save.
            If varReservering Is Nothing Then Return False
            If strict Then
                Dim meldingen = MeldingenVooropslaan()
                ' An empty message text skips the event, so a non-strict or warning-free save
                ' never consults BeforeReserveringOpslaan.
                If meldingen <> "" Then
                    Dim args As New BeforeOpslaanEventArgs With {.Message = meldingen}
                    RaiseEvent BeforeReserveringOpslaan(Me, args)
                    If args.Cancel Then Return False
                End If
            End If
            ' The Fout status is set before the stored version is compared, so it is saved whether
            ' or not someone else changed the reservation.
            If checkAction = UpdateCheckAction.StatusNaarFout Then varReservering.Status = ReserveringStatus.Fout
            ' A new reservation (ID 0) or a missing connection string has no stored version to
            ' compare, so the save goes on and oud stays Nothing.
            If varReservering.ID = 0 OrElse String.IsNullOrWhiteSpace(DatabaseController.ConnectionStringEF) Then Return True
            oud = GetCompareObjectByID(varReservering.ID)
            ' Nullable.Equals treats two Nothing values as equal, so never-stamped records count
            ' as unchanged. When the stored time differs from the one read, the code below
            ' decides.
            If oud Is Nothing OrElse Nullable.Equals(oud.DatumtijdLaatstGewijzigd, varReservering.DatumtijdLaatstGewijzigd) Then Return True
            Select Case checkAction
                Case UpdateCheckAction.ThrowException
                    ' Carries the reservation number in its message, and nothing has been handed
                    ' to the unit of work yet.
                    Throw New System.Data.Entity.Infrastructure.DbUpdateConcurrencyException($"Reservering {varReservering.Reserveringnummer} is intussen door een ander gewijzigd.")
                Case UpdateCheckAction.StatusNaarFout, UpdateCheckAction.Ignore, UpdateCheckAction.NoCheck, UpdateCheckAction.SkipCheck, UpdateCheckAction.MagOverschrijven,
                     UpdateCheckAction.OverrideReservation, UpdateCheckAction.WijzigingDoorvoeren, UpdateCheckAction.Allowed
                    Return True
            End Select
            ' Every UpdateCheckAction not named in the Select Case ends up here.
            Dim gewijzigd As New ReserveringIsAlGewijzigdEventArgs
            RaiseEvent ReserveringIsAlGewijzigd(Me, gewijzigd)
            Return Not gewijzigd.Cancel
        End Function

        ''' <summary>
        ''' Hands the reservation to the unit of work, as new when it has no ID yet (True).
        ''' </summary>
        Private Function BeginOpslaan() As Boolean
            ' ID 0 marks a reservation never stored, which is why MagOpslaan also skips the
            ' comparison for it.
            Dim isNieuw = varReservering.ID = 0
            If isNieuw Then
                _UnitOfWork.Reservering.Add(varReservering)
            Else
                _UnitOfWork.Reservering.Update(varReservering)
            End If
            Return isNieuw
        End Function

        ''' <summary>
        ''' After a save: a reservation or invoice number taken from the settings is used up, so the
        ''' settings move past it, the stored ones and this controller's own copy that its next Create
        ''' reads (Delete hands the last one back); the change flags are cleared, the
        ''' audit record written unless ignoreHistory, and the views and lists told.
        ''' </summary>
        Private Sub NaOpslaan(isNieuw As Boolean, oud As Reservering, ignoreHistory As Boolean)
            ' Applies only to a new reservation with an automatic number at or above the stored
            ' next number. For example, next 1050 and booked 1050 sets next to 1051, while a
            ' booked 1040 leaves it at 1050.
            If isNieuw AndAlso Not varReserveringNummerGewijzigd AndAlso varReservering.Reserveringnummer >= GetInstellingen.VolgendReserveringnummer Then
                ' Reset runs before InstanceGet, then WijzigVolgendReserveringnummer and Update
                ' store the new next number.
                InstellingenBeheerController.Reset()
                InstellingenBeheerController.InstanceGet().WijzigVolgendReserveringnummer(varReservering.Reserveringnummer.Value + 1)
                InstellingenBeheerController.InstanceGet().Update()
                ' The settings this controller read once hold the next number too: a second booking
                ' made by the same controller (a channel import of several) takes the new one.
                GetInstellingen.VolgendReserveringnummer = varReservering.Reserveringnummer.Value + 1
            End If
            ' Same rule for invoice numbers. For example, invoice 2300 against a stored next of
            ' 2300 moves next to 2301.
            If varFactuurnummerToekennen AndAlso varReservering.Factuurnummer >= GetInstellingen.VolgendFactuurnummer Then
                InstellingenBeheerController.Reset()
                InstellingenBeheerController.InstanceGet().WijzigVolgendFactuurnummer(varReservering.Factuurnummer.Value + 1)
                InstellingenBeheerController.InstanceGet().Update()
                GetInstellingen.VolgendFactuurnummer = varReservering.Factuurnummer.Value + 1
            End If
            ' These flags describe only the save just done, and clearing them stops a later save
            ' by this controller from repeating number or cancellation handling.
            varReserveringNummerGewijzigd = False
            varFactuurnummerGewijzigd = False
            varFactuurnummerToekennen = False
            _VerwerkAnnulering = False
            _Ingecheckedgewijzigd = Nothing
            skipExtraKostenCheck = False

            ' The old value is the JSON of the stored version read in MagOpslaan, or an empty
            ' string when there was none.
            If Not ignoreHistory Then
                AuditBeheerController.AddAuditRecord(If(isNieuw, CrudActie.Create, CrudActie.Update), BusinessType.Reserveringen, If(oud Is Nothing, "", StringUtils.ToJsonString(oud)), StringUtils.ToJsonString(varReservering), varReservering.ID)
            End If
            ' Dropping the cached list entry makes the list read the saved reservation again.
            ReserveringLijstController.RemoveReserveringFromCache(varReservering.ID)
            ' This own Notify always runs and clears NeedsSave. DisableNotify below suppresses
            ' only the list notifications.
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.Update, "Update()", varReservering.ID))
            If Not DisableNotify Then
                ' One reservation can give several list items, and each one is notified
                ' separately.
                For Each lijstItem In ReserveringLijstItem.ConvertToLijstItems(varReservering)
                    ReserveringLijstController.InstanceGet.Notify(lijstItem, CrudActie.Update)
                Next
            End If
        End Sub
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Takes every collaborator from the caller. The Lazy loaders below query nothing until
        ''' they are first used.
        ''' </summary>
        Public Sub New(unitOfWork As IUnitOfWork, accommodationcontroller As IAccommodationController, actioncontroller As IActionController, vatController As IVatController, costController As ICostsController, customerController As ICustomerController,
            priceController As IPriceController, bookkeepingConroller As IBookkeepingController, settingsController As ISettingsController, rateplanController As IRateplanController,
                       updateChannels As IUpdateChannelsHelper, arrangementController As IArrangementController, sleepPlaceService As ISleepPlaceService,
                       reservationController As IReservationController, calculatePrice As ICalculatePrice)

            _bookkeepingConroller = bookkeepingConroller
            _UnitOfWork = unitOfWork
            _ReservationController = reservationController
            _accommodatieLijstController = accommodationcontroller
            _settingsController = settingsController
            _actionController = actioncontroller
            _vatController = vatController
            _costController = costController
            _customerController = customerController
            _priceController = priceController
            _rateplanController = rateplanController
            _UpdateChannels = updateChannels
            _UpdateChannels.DeliverMessageDirect = False
            _arrangementController = arrangementController
            _sleepPlaceService = sleepPlaceService
            _calculatePrice = calculatePrice


            ' The lambdas read the fields when .Value is first used, not when they are built here.
            _activePercentages = New Lazy(Of List(Of BtwPercentage))(Function()
                                                                         Return _UnitOfWork.BtwPercentage.FindAll().ToList()
                                                                     End Function)
            ' VB names are case-insensitive, so _CostController is the _costController field
            ' assigned above.
            _allCosts = New Lazy(Of Dictionary(Of Integer, ExtraKosten))(Function()
                                                                             Dim allCostTypes = _CostController.FetchAll()

                                                                             Return allCostTypes.ToDictionary(Function(a) a.ID)

                                                                         End Function)
            _settings = New Lazy(Of InstellingBase)(Function()
                                                        Return _settingsController.GetSettings()
                                                    End Function)

            _settingsOnline = New Lazy(Of InstellingenOnline)(Function()
                                                                  Return _settingsController.GetSettingsOnline()
                                                              End Function)

        End Sub

        ''' <summary>
        ''' Creates its own UnitOfWork from the EF connection string and resolves each service from
        ''' the root Unity container. It then builds the same four Lazy loaders as the other
        ''' constructor.
        ''' </summary>
        Public Sub New()

            _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

            _UpdateChannels = [Shared].Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()

            _UpdateChannels.DeliverMessageDirect = False
            _ReservationController = [Shared].Container.RootContainer.Resolve(Of IReservationController)()

            _accommodatieLijstController = [Shared].Container.RootContainer.Resolve(Of IAccommodationController)()
            _actionController = [Shared].Container.RootContainer.Resolve(Of IActionController)()
            _vatController = [Shared].Container.RootContainer.Resolve(Of IVatController)()
            _costController = [Shared].Container.RootContainer.Resolve(Of ICostsController)()
            _customerController = [Shared].Container.RootContainer.Resolve(Of ICustomerController)()
            _priceController = [Shared].Container.RootContainer.Resolve(Of IPriceController)()
            _bookkeepingConroller = [Shared].Container.RootContainer.Resolve(Of IBookkeepingController)()
            _settingsController = [Shared].Container.RootContainer.Resolve(Of ISettingsController)()
            _rateplanController = [Shared].Container.RootContainer.Resolve(Of IRateplanController)()
            _arrangementController = [Shared].Container.RootContainer.Resolve(Of IArrangementController)()
            _sleepPlaceService = [Shared].Container.RootContainer.Resolve(Of ISleepPlaceService)()

            _settings = New Lazy(Of InstellingBase)(Function()
                                                        Return _settingsController.GetSettings()
                                                    End Function)

            _settingsOnline = New Lazy(Of InstellingenOnline)(Function()
                                                                  Return _settingsController.GetSettingsOnline()
                                                              End Function)

            _activePercentages = New Lazy(Of List(Of BtwPercentage))(Function()
                                                                         Return _UnitOfWork.BtwPercentage.FindAll().ToList()
                                                                     End Function)
            _allCosts = New Lazy(Of Dictionary(Of Integer, ExtraKosten))(Function()
                                                                             Dim allCostTypes = _CostController.FetchAll()

                                                                             Return allCostTypes.ToDictionary(Function(a) a.ID)

                                                                         End Function)
        End Sub

        ''' <summary>
        ''' Set by callers that save a reservation already in a final settlement or cancellation
        ''' (SnelStart, Exact and cash imports), so the save skips that check.
        ''' </summary>
        Public Property SkipEindafrekeningCheck As Boolean
            Get
                Return _SkipEindafrekeningCheck
            End Get
            Set(value As Boolean)
                ' NaOpslaan does not clear this, so once set it stays in force for later saves by
                ' the same controller.
                _SkipEindafrekeningCheck = value
            End Set
        End Property

        Public Property SkipAnnuleringCheck As Boolean
            Get
                Return _SkipAnnuleringCheck
            End Get
            Set(value As Boolean)
                ' NaOpslaan does not clear this either.
                _SkipAnnuleringCheck = value
            End Set
        End Property

        ''' <summary>
        ''' Brings the automatic cost lines up to date after the stay or the party changed: adds and
        ''' drops them as the cost list now gives them, then works out quantity and price again for
        ''' each unlocked cost line, as WijzigCode does for a new one.
        ''' </summary>
        Private Sub WerkAutoKostenRegelsBij(aantalpersonenGewijzigd As Boolean)
            ' When DisableBereken is set, neither lines nor prices are touched.
            If DisableBereken Then Exit Sub
            ' Runs before the loop, so lines it adds also get their quantity and price worked out
            ' below.
            VoegAutoKostenRegelsToe(True)
            ' Indexes are needed because the helpers work on a line position. The upper bound is
            ' taken once, when the loop starts.
            For i = 0 To varReservering.ReserveringRegel.Count - 1
                Dim regel = varReservering.ReserveringRegel(i)
                ' Only cost lines are recalculated. Locked lines, lines without a cost, and unit
                ' lines (Accommodatie set) are skipped.
                If regel.Lock OrElse regel.Extrakosten Is Nothing OrElse regel.Accommodatie.HasValue Then Continue For
                Dim kosten = GetCostById(regel.Extrakosten.Value)
                ' A line whose cost type is no longer found keeps its current values.
                If kosten Is Nothing Then Continue For
                ' The order matters: quantity first, then unit price, then BerekenRegel works out
                ' the line total from both.
                BepaalAantalVanPrijsSoort(i, kosten.PrijsSoort)
                ' The price can depend on the parent line's arrangement and unit. Parent?. yields
                ' Nothing for a line without a parent.
                WijzigEenheidPrijsInternal(i, BepaalPrijsVoorExtraKosten(kosten, regel.Parent?.ArrangementID, regel.Parent?.Accommodatie, i))
                BerekenRegel(i, False)
            Next
        End Sub

        ''' <summary>
        ''' True when a line of this reservation holds the given unit, so a charge for that unit
        ''' belongs on it.
        ''' </summary>
        Public Function HeeftExtraKosten(accommodatieId As Integer) As Boolean
            ' False for a reservation with no lines.
            Return varReservering.ReserveringRegel.Any(Function(r) r.Accommodatie.HasValue AndAlso r.Accommodatie.Value = accommodatieId)
        End Function

        ''' <summary>
        ''' Copies the four staffel fields one by one. It is Shared and keeps no state.
        ''' </summary>
        Private Shared Function ConvertActionStaffel(staffel As ActieStaffel) As Garrofen.Shared.QuantityDiscount
            Return New Garrofen.Shared.QuantityDiscount With {.Amount = staffel.Aantal, .Discount = staffel.AantalKorting, .DiscountAmountType = staffel.ActieStaffelSoort, .DiscountType = staffel.KortingSoort}
        End Function

        ''' <summary>
        ''' Like VertrekDatumMogelijk, for the arrival date: a message for the first unit that takes
        ''' no arrival on it, else an empty string.
        ''' </summary>
        Private Function AankomstDatumMogelijk() As String
            For Each regel As ReserveringRegel In varReservering.ReserveringRegel
                ' Lines without a unit are skipped. The second argument of GetAccommodationById is
                ' True only for Object lines, and the first refusing unit ends the search.
                If regel.Accommodatie IsNot Nothing AndAlso Not GetAccommodationById(regel.Accommodatie.Value, regel.RegelSoort = RegelSoort.Object).MagReserverenOpAankomstDatum(varReservering.Aankomstdatum) Then
                    Return String.Format(My.Resources.ControllerStrings.ErMagVoor1VanDeAccommodatiesGeenReserverin1, varReservering.Aankomstdatum) & vbCrLf
                End If
            Next
            Return String.Empty
        End Function

        ''' <summary>
        ''' Warns before saving what the save refuses: more travellers attached than persons booked.
        ''' </summary>
        Private Function AantalPersonenMogelijk() As String
            ' For example, 2 persons with 3 travellers gives the message, while equal counts give
            ' none.
            If varReservering.AantalPersonen < varReservering.ReserveringReiziger.Count Then
                Return String.Format(My.Resources.ControllerStrings.InReserveringX0IsHetAantalPersonenIsKleine, varReservering.Reserveringnummer) & vbCrLf
            End If
            Return String.Empty
        End Function

        ''' <summary>
        ''' After two reservations swapped units, tells the channel of the moved reservation, as
        ''' UpdateChannels does after a save.
        ''' </summary>
        Private Async Function UpdateBestemmingspakketWebApi(reservering As Reservering) As Task
            ' Only the AtLeisure channel is updated, by reservation ID.
            Await _UpdateChannels.UpdateReservation({Channel.AtLeisure}, reservering.ID)
        End Function

#End Region

        ''' <summary>
        ''' The attachments of one object of the given kind (e.g. a reservation), with their content.
        ''' </summary>
        Public Function GetBijlagen(id As Integer, businessType As BusinessType) As List(Of Bijlage) Implements IReserveringBeheerController.GetBijlagen
            ' Filters on both kind and ID, so an object with no attachments gives an empty list.
            Return _UnitOfWork.Bijlage.FindWhere(Function(b) b.BusinessType = businessType AndAlso b.BusinessId = id).ToList()
        End Function

    End Class

End Namespace
