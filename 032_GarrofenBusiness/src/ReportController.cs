/*
 * Exposes the reporting operations of the business layer by turning each call into a request
 * object and handing it to one injected dispatcher, which produces the result. Each query method
 * follows the same path: copy its arguments into a fresh request, call DispatchWithResult (or
 * DispatchWithResultAsync for the analyse groups and the report itself), and return the outcome
 * without changing it, so no query logic runs in this class. The dispatcher is the only shared
 * state; BeginReserveringScope opens a scope on it and Dispose disposes it. Many methods normalise
 * date bounds before sending, truncating the start to midnight while passing the end as given.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using DevExpress.XtraReports.UI;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models.Reports;

namespace Garrofen.Business
{
    /// <summary>
    /// Apart from the dispatcher the class keeps no state, so methods can be called in any order
    /// and repeated calls build independent requests; once Dispose has run, every later call goes
    /// to a disposed dispatcher.
    /// </summary>
    public class ReportController : BusinessController, IReportController
    {
        /// <summary>
        /// Receives every request built below and is also the target of the scope and dispose
        /// calls, making it the controller's only collaborator.
        /// </summary>
        private readonly IDispatcher _dispatcher;

        /// <summary>
        /// The dispatcher is stored without a null check, so a null argument only shows up on the
        /// first dispatch as a NullReferenceException, while Dispose tolerates it through its
        /// null-conditional call.
        /// </summary>
        public ReportController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// The explicit cast requires the dispatcher's runtime type to implement IDisposable,
        /// otherwise it throws InvalidCastException; the null-conditional operator only covers a
        /// null dispatcher. Disposing the controller therefore also disposes a dispatcher that
        /// other holders may still share.
        /// </summary>
        public override void Dispose()
        {
            ((IDisposable)_dispatcher)?.Dispose();
        }

        /// <summary>
        /// The requests sent until the scope is disposed are handled in a child container of the
        /// dispatcher, so the entities they load are released with it.
        /// </summary>
        public IDisposable BeginReserveringScope()
        {
            // The caller owns the returned handle and must dispose it to end the scope, so a using
            // block around the report calls is the expected pattern.
            return _dispatcher.BeginScope();
        }

        /// <summary>
        /// Awaiting here lets the method's task complete with the same sequence the dispatcher
        /// returns; an exception from the dispatch is rethrown when the caller awaits this task.
        /// </summary>
        public async Task<IEnumerable<AnalyseGroup>> GetAnalyseGroups()
        {
            var results = await _dispatcher.DispatchWithResultAsync(new GetAnalyseGroupsRequest());
            return results;
        }

        /// <summary>
        /// The array is placed on the request exactly as given, with no check here for null or an
        /// empty array, so how those cases behave depends only on what the dispatcher returns.
        /// </summary>
        public List<Analyse> GetAnalyses(AnalyseType[] analyseType)
        {
            var results = _dispatcher.DispatchWithResult(new GetAnalyseRequest
            {
                AnalyseType = analyseType
            });

            return results;
        }

        /// <summary>
        /// The returned analyse is passed back with no null check, so a caller must handle whatever
        /// the dispatcher gives for an id that does not exist.
        /// </summary>
        public Analyse GetAnalyseById(int AnalyseId)
        {
            var result = _dispatcher.DispatchWithResult(new GetAnalyseByIdRequest
            {
                AnalyseId = AnalyseId
            });

            return result;
        }

        /// <summary>
        /// Every argument maps one to one onto a request property of the same meaning (klanttype
        /// lands in KlantType); a null peildatum is forwarded as null rather than replaced by a
        /// default date.
        /// </summary>
        public List<Boekingsstand> GetBoekingStand(int year, List<int> groups, bool alsoShowHidden, List<KlantType> klanttype, bool showOptions, bool showConfirmations, bool guestNights, DateTime? peildatum, DateType dateType)
        {
            var results = _dispatcher.DispatchWithResult(new GetBoekingStandRequest
            {
                Year = year,
                Groups = groups,
                AlsoShowHidden = alsoShowHidden,
                KlantType = klanttype,
                ShowOptions = showOptions,
                ShowConfirmations = showConfirmations,
                GuestNights = guestNights,
                Peildatum = peildatum,
                DateType = dateType
            });
            return results;
        }

        /// <summary>
        /// The peildatum range and the From/Until range are kept apart on the request, and none of
        /// the four dates is truncated, so times of day reach the dispatcher unchanged, unlike most
        /// reservation reports below.
        /// </summary>
        public List<Pickup> GetPickup(DateTime peildatumvanaf, DateTime peildatumTotEnMet, DateTime from, DateTime until, bool onlyPickup, bool withCancellation)
        {
            var results = _dispatcher.DispatchWithResult(new GetPickupReportRequest
            {
                PeildatumVanaf = peildatumvanaf,
                PeildatumTotenMet = peildatumTotEnMet,
                From = from,
                Until = until,
                OnlyPickup = onlyPickup,
                WithCancellation = withCancellation
            });
            return results;
        }

        /// <summary>
        /// The dispatcher's task is returned without awaiting, so an exception thrown synchronously
        /// while dispatching escapes at call time instead of being stored in the task. Omitted
        /// optional arguments reach the request as false and null.
        /// </summary>
        public Task<XtraReport> GetReport(string reportName, int? analyseId, object[] parameters, bool shouldHaveParameterlessConstructor = false, int? databaseId = null, string username = null)
        {
            return _dispatcher.DispatchWithResultAsync(new GetReportRequest
            {
                ReportName = reportName,
                AnalyseId = analyseId,
                Parameters = parameters,
                ShouldHaveParameterlessConstructor = shouldHaveParameterlessConstructor,
                DatabaseId = databaseId,
                Username = username
            });
        }

        /// <summary>
        /// Only the year travels on the request, yet the element type is the same Boekingsstand
        /// that GetBoekingStand returns.
        /// </summary>
        public List<Boekingsstand> GetTargetPerType(int year)
        {
            var results = _dispatcher.DispatchWithResult(new GetTargetPerTypeRequest
            {
                Year = year
            });
            return results;
        }

        /// <summary>
        /// The argument order differs from the request's property order (guestNights comes after
        /// groups, exbtw ends up in ExclBtw), so when adding a filter check the mapping by name,
        /// not by position.
        /// </summary>
        public OmzetVerloop GetOmzetverloop(DateTime start, DateType dateType, int weeknummer, bool showOptions, bool ShowConfirmations, bool guestNights, List<int> groups, DateTime? peildatum, bool exbtw)
        {
            var results = _dispatcher.DispatchWithResult(new GetOmzetverloopRequest
            {
                Start = start,
                DateType = dateType,
                Weeknummer = weeknummer,
                ShowOptions = showOptions,
                ShowConfirmations = ShowConfirmations,
                Groups = groups,
                GuestNights = guestNights,
                Peildatum = peildatum,
                ExclBtw = exbtw
            });
            return results;
        }

        /// <summary>
        /// Both klantnummer bounds are forwarded as given; nothing here rejects a vanafKlantnummer
        /// greater than totKlantnummer.
        /// </summary>
        public List<KlantPlaceholder> GetAdressenlijstKlanten(KlantType klanttype, int vanafKlantnummer, int totKlantnummer)
        {
            var results = _dispatcher.DispatchWithResult(new GetAdressenlijstKlantenRequest
            {
                Klanttype = klanttype,
                VanafKlantnummer = vanafKlantnummer,
                TotKlantnummer = totKlantnummer
            });
            return results;
        }

        /// <summary>
        /// A single int carries either an object or a group id as ObjectOrGroupID, and the
        /// from/until dates are passed without truncation.
        /// </summary>
        public List<CbsRapportRegel> GetCbsEnqueteRapport(DateTime from, DateTime until, bool zondereigenaren, int objectOrGroupId)
        {
            var results = _dispatcher.DispatchWithResult(new GetCbsEnqueteRapportRequest
            {
                From = from,
                Until = until,
                ZonderEigenaren = zondereigenaren,
                ObjectOrGroupID = objectOrGroupId
            });
            return results;
        }

        /// <summary>
        /// The dates go out unchanged, and the groups and klantType lists are sent as the same
        /// instances the caller passed in.
        /// </summary>
        public Bezettingsoverzicht GetBezettingsoverzicht(DateTime from, DateTime until, List<int> groups, bool alsoOptions, List<KlantType> klantType)
        {
            var results = _dispatcher.DispatchWithResult(new GetBezettingsoverzichtRequest
            {
                From = from,
                Until = until,
                Groups = groups,
                AlsoOptions = alsoOptions,
                KlantType = klantType
            });
            return results;
        }

        /// <summary>
        /// fromText is sent alongside From without any check that the two agree;
        /// uitgezonderdeklanten may be null or empty as far as this method is concerned.
        /// </summary>
        public BezettingsgraadTotaal GetBezettingsgraad(DateTime from, DateTime until, bool inclusiefReserveringen, List<int> uitgezonderdeklanten, string fromText, bool isTalrora)
        {
            var results = _dispatcher.DispatchWithResult(new GetBezettingsgraadRequest
            {
                From = from,
                Until = until,
                InclusiefReserveringen = inclusiefReserveringen,
                Uitgezonderdeklanten = uitgezonderdeklanten,
                FromText = fromText,
                IsTalrora = isTalrora
            });
            return results;
        }

        /// <summary>
        /// The statussen list is forwarded as is, with no check here for null or an empty list.
        /// </summary>
        public List<EigenGebruikGroep> GetEigenGebruikGroep(DateTime from, DateTime until, List<ReserveringStatus> statussen)
        {
            var results = _dispatcher.DispatchWithResult(new GetEigenGebruikOverzichtRequest
            {
                From = from,
                Until = until,
                Statussen = statussen
            });
            return results;
        }

        /// <summary>
        /// None of the six date bounds is truncated, unlike the reservation reports; the wijze
        /// array and the three flags are copied straight onto the request.
        /// </summary>
        public List<BetalingenReportPlaceholder> GetBetalingenReport(DateTime From, DateTime Until, DateTime arrivalFrom, DateTime arrivalUntil, DateTime departureFrom, DateTime departureUntil, int FromReservationId, int UntilReservationId, int[] wijze, bool OokImports, bool alleenTeExporteren, bool booqBetalingen)
        {
            var results = _dispatcher.DispatchWithResult(new BetalingenReportPlaceholderRequest
            {
                From = From,
                Until = Until,
                ArrivalFrom = arrivalFrom,
                ArrivalUntil = arrivalUntil,
                DepartureFrom = departureFrom,
                DepartureUntil = departureUntil,
                FromReservationId = FromReservationId,
                UntilReservationId = UntilReservationId,
                wijze = wijze,
                OokImports = OokImports,
                alleenTeExporteren = alleenTeExporteren,
                BooqBetalingen = booqBetalingen
            });
            return results;
        }

        /// <summary>
        /// A null Accommodatie is passed on as null; the three booleans choose which document kinds
        /// the request asks for.
        /// </summary>
        public List<EigenarenOmzet> GetOmzetlijstEigenarenReport(DateTime From, DateTime Until, bool Reserveringen, bool Bevestigingen, bool Facturen, int? Accommodatie)
        {
            var results = _dispatcher.DispatchWithResult(new GetOmzetlijstEigenarenRequest
            {
                From = From,
                Until = Until,
                Reserveringen = Reserveringen,
                Bevestigingen = Bevestigingen,
                Facturen = Facturen,
                Accommodatie = Accommodatie
            });
            return results;
        }

        /// <summary>
        /// Only From is cut back to midnight; Until keeps its time of day. For example a From of
        /// 14:30 becomes 00:00 of the same day, while an Until of 14:30 stays 14:30, so the lower
        /// bound covers the whole first day whatever time the caller passed.
        /// </summary>
        public List<ReserveringPlaceholder> GetAankomendeKlantenReport(DateTime From, DateTime Until, bool InclusiefReserveringen, bool onlyOptionalCosts, DateTime? aangepastVanaf)
        {
            var results = _dispatcher.DispatchWithResult(new GetAankomendeKlantenRequest
            {
                From = From.Date,
                Until = Until,
                InclusiefReserveringen = InclusiefReserveringen,
                OnlyOptionalCosts = onlyOptionalCosts,
                AangepastVanaf = aangepastVanaf
            });
            return results;
        }

        /// <summary>
        /// Same normalisation and flags as GetAankomendeKlantenReport; the two differ only in the
        /// request type sent.
        /// </summary>
        public List<ReserveringPlaceholder> GetVertrekkendeKlantenReport(DateTime From, DateTime Until, bool InclusiefReserveringen, bool onlyOptionalCosts, DateTime? aangepastVanaf)
        {
            var results = _dispatcher.DispatchWithResult(new GetVertrekkendeKlantenRequest
            {
                From = From.Date,
                Until = Until,
                InclusiefReserveringen = InclusiefReserveringen,
                OnlyOptionalCosts = onlyOptionalCosts,
                AangepastVanaf = aangepastVanaf
            });
            return results;
        }

        /// <summary>
        /// The single Date is truncated to midnight, so any time of day the caller supplies has no
        /// effect on the request.
        /// </summary>
        public List<ReserveringPlaceholder> GetAanwezigheidslijstReport(DateTime Date, bool InclusiefReserveringen, bool alleenIngecheckt, bool onlyOptionalCosts, DateTime? aangepastVanaf)
        {
            var results = _dispatcher.DispatchWithResult(new GetAanwezigheidslijstRequest
            {
                Date = Date.Date,
                InclusiefReserveringen = InclusiefReserveringen,
                AlleenIngecheckt = alleenIngecheckt,
                OnlyOptionalCosts = onlyOptionalCosts,
                AangepastVanaf = aangepastVanaf
            });
            return results;
        }

        /// <summary>
        /// Only From is truncated; the departure and booking ranges and Until are passed with their
        /// time of day intact.
        /// </summary>
        public List<ReserveringPlaceholder> GetAlleReserveringenReport(DateTime From, DateTime Until, bool onlyOptionalCosts, bool withDeleted, DateTime? aangepastVanaf, DateTime departureFrom, DateTime departureUntil, DateTime boekvanaf, DateTime boektotenmet)
        {
            var results = _dispatcher.DispatchWithResult(new GetAlleReserveringenRequest
            {
                From = From.Date,
                Until = Until,
                OnlyOptionalCosts = onlyOptionalCosts,
                WithDeleted = withDeleted,
                AangepastVanaf = aangepastVanaf,
                DepartureFrom = departureFrom,
                DepartureUntil = departureUntil,
                BookFrom = boekvanaf,
                BookUntil = boektotenmet
            });
            return results;
        }

        /// <summary>
        /// The nine methods from here through GetVervallenFacturenReport share this exact shape: an
        /// id range passed unchanged, From truncated to midnight and Until left as given; they
        /// differ only in the request type dispatched.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenOpenstaandReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenOpenstaandRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Dispatches the MetAlleenAanbetaling request type, so the name of the method and of the
        /// request differ.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenMetAanbetalingReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenMetAlleenAanbetalingRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Same id and date handling as the methods above, with its own request type.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenZonderBetalingReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenZonderBetalingRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Dispatches the VerstrekenBetalingsTermijn request type; id and date handling as above.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenMetVervallenAanbetalingReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenVerstrekenBetalingsTermijnRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Dispatches the VerstrekenRestBetalingsTermijn request type; id and date handling as
        /// above.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenMetVervallenRestbetalingReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenVerstrekenRestBetalingsTermijnRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Id range unchanged, From truncated, Until as given, like the neighbouring methods.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenNietGefactuureerdReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenNietGefactuureerdRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Same id and date handling as the other id-range reports.
        /// </summary>
        public List<ReserveringPlaceholder> GetAlleFacturenEnAnnuleringenReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetAlleFacturenEnAnnuleringenRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Same id and date handling as the other id-range reports.
        /// </summary>
        public List<ReserveringPlaceholder> GetOpenstaandeFacturenReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetOpenstaandeFacturenRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Last of the id-range reports; same truncation of From only.
        /// </summary>
        public List<ReserveringPlaceholder> GetVervallenFacturenReport(int FromdId, int UntilId, DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetVervallenFacturenRequest
            {
                FromdId = FromdId,
                UntilId = UntilId,
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// Only a date range here; From is truncated and Until keeps its time of day.
        /// </summary>
        public List<ReserveringPlaceholder> GetEindafrekeningenReport(DateTime From, DateTime Until)
        {
            var results = _dispatcher.DispatchWithResult(new GetEindafrekeningenRequest
            {
                From = From.Date,
                Until = Until
            });
            return results;
        }

        /// <summary>
        /// This int? overload sets ExtraKosten and leaves ExtraKostenGroup unset, while the string
        /// overload below does the opposite. A literal null argument converts to both int? and
        /// string, so such a call fails to compile as ambiguous.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenFacturenGefactureerdeKostenReport(DateTime From, DateTime Until, int? ExtraKosten)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenFacturenGefactureerdeKostenRequest
            {
                From = From.Date,
                Until = Until,
                ExtraKosten = ExtraKosten
            });
            return results;
        }

        /// <summary>
        /// Sends the string as ExtraKostenGroup rather than ExtraKosten, on the same request type
        /// as the int? overload.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenFacturenGefactureerdeKostenReport(DateTime From, DateTime Until, string ExtraKosten)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenFacturenGefactureerdeKostenRequest
            {
                From = From.Date,
                Until = Until,
                ExtraKostenGroup = ExtraKosten
            });
            return results;
        }

        /// <summary>
        /// Sets FromCashRegister to true and never assigns Until, so Until keeps whatever value the
        /// request type starts with; only From, truncated to midnight, bounds the dates here.
        /// </summary>
        public List<ReserveringPlaceholder> GetReserveringenFacturenGefactureerdeKostenReportFromCashRegister(DateTime From, string ExtraKosten)
        {
            var results = _dispatcher.DispatchWithResult(new GetReserveringenFacturenGefactureerdeKostenRequest
            {
                From = From.Date,
                FromCashRegister = true,
                ExtraKostenGroup = ExtraKosten
            });
            return results;
        }

        /// <summary>
        /// From is truncated and Until is not; the VanTot and AlleAccommodaties flags are copied
        /// straight onto the request.
        /// </summary>
        public WisselLijst GetWisselLijstReport(DateTime From, DateTime Until, bool InclusiefReserveringen, bool VanTot, bool alleAccommodaties)
        {
            var results = _dispatcher.DispatchWithResult(new GetWisselLijstRequest
            {
                From = From.Date,
                Until = Until,
                InclusiefReserveringen = InclusiefReserveringen,
                VanTot = VanTot,
                AlleAccommodaties = alleAccommodaties
            });
            return results;
        }

        /// <summary>
        /// ExtraKosten is a string here, unlike the int? overload above, and is forwarded without
        /// parsing.
        /// </summary>
        public List<ReserveringPlaceholder> GetAankomstKostenReport(DateTime From, DateTime Until, string ExtraKosten)
        {
            var results = _dispatcher.DispatchWithResult(new GetAankomstKostenRequest
            {
                From = From.Date,
                Until = Until,
                ExtraKosten = ExtraKosten
            });
            return results;
        }

        /// <summary>
        /// Same shape as GetAankomstKostenReport, with its own request type.
        /// </summary>
        public List<ReserveringPlaceholder> GetVertrekKostenReport(DateTime From, DateTime Until, string ExtraKosten)
        {
            var results = _dispatcher.DispatchWithResult(new GetVertrekKostenRequest
            {
                From = From.Date,
                Until = Until,
                ExtraKosten = ExtraKosten
            });
            return results;
        }

        /// <summary>
        /// correctiecodes travels as one string with no parsing or splitting here, and the night
        /// limit is forwarded without a range check.
        /// </summary>
        public List<ToeristenBelastingAangifte> GetToeristenBelastingAangifteReport(int Jaar, int MaxAantalNachtenToeristenbelasting, string correctiecodes, bool zonderEigenaren, TouristTaxDateKind datumsoort)
        {
            var results = _dispatcher.DispatchWithResult(new GetToeristenBelastingAangifteRequest
            {
                Jaar = Jaar,
                MaxAantalNachtenToeristenbelasting = MaxAantalNachtenToeristenbelasting,
                Correctiecodes = correctiecodes,
                ZonderEigenaren = zonderEigenaren,
                Datumsoort = datumsoort
            });
            return results;
        }

        /// <summary>
        /// Both bounds are truncated, unlike the reservation reports, so an Until of 18:00 is moved
        /// back to 00:00 of that day.
        /// </summary>
        public List<TaakLijstItem> GetTakenLijstReport(DateTime From, DateTime Until, string Lijstnaam)
        {
            var results = _dispatcher.DispatchWithResult(new GetTakenLijstReportRequest
            {
                From = From.Date,
                Until = Until.Date,
                Lijstnaam = Lijstnaam
            });
            return results;
        }

        /// <summary>
        /// From and Until are renamed to DatumVan and DatumTot and both truncated; metBlokkering
        /// goes to MetBlokkeringen and the interval is passed without a range check.
        /// </summary>
        public List<SchoonmaaklijstHotelPlaceholder> GetSchoonmaaklijstHotelReport(DateTime From, DateTime Until, int SchoonmaaklijstInterval, bool IncludeStays, bool OpVertrek, bool OpAankomst, List<string> KostenGroepen, bool metBlokkering)
        {
            var results = _dispatcher.DispatchWithResult(new SchoonmaaklijstHotelPlaceholderRequest
            {
                DatumVan = From.Date,
                DatumTot = Until.Date,
                SchoonmaaklijstInterval = SchoonmaaklijstInterval,
                IncludeStays = IncludeStays,
                OpVertrek = OpVertrek,
                OpAankomst = OpAankomst,
                KostenGroepen = KostenGroepen,
                MetBlokkeringen = metBlokkering
            });
            return results;
        }

        /// <summary>
        /// Carries the same payment filters as GetBetalingenReport without the arrival and
        /// departure ranges, and again leaves both dates untruncated.
        /// </summary>
        public List<BetalingenPerDagPlaceholder> GetBetalingenPerDagReport(DateTime From, DateTime Until, int FromReservationId, int UntilReservationId, int[] wijze, bool OokImports, bool alleenTeExporteren, bool booqBetalingen)
        {
            var results = _dispatcher.DispatchWithResult(new BetalingenPerDagReportPlaceholderRequest
            {
                From = From,
                Until = Until,
                FromReservationId = FromReservationId,
                UntilReservationId = UntilReservationId,
                wijze = wijze,
                OokImports = OokImports,
                alleenTeExporteren = alleenTeExporteren,
                BooqBetalingen = booqBetalingen
            });
            return results;
        }

        /// <summary>
        /// datumVanaf and datumTotEnMet map to From and Until with their time of day kept.
        /// </summary>
        public List<BtwReportPlaceholder> GetBtwReport(DateTime datumVanaf, DateTime datumTotEnMet, bool inclEindafrekeningen)
        {
            var results = _dispatcher.DispatchWithResult(new BtwReportRequest
            {
                From = datumVanaf,
                Until = datumTotEnMet,
                InclEindafrekeningen = inclEindafrekeningen
            });
            return results;
        }

        /// <summary>
        /// Unlike GetAanwezigheidslijstReport, the single date is not truncated, so its time of day
        /// reaches the request.
        /// </summary>
        public SchoonmaaklijstAccommodaties GetSchoonmaaklijstAccommodaties(DateTime date, bool inclusiefReserveringen, bool verbergBlokkeringen)
        {
            var results = _dispatcher.DispatchWithResult(new GetSchoonmaaklijstAccommodatiesRequest
            {
                Date = date,
                InclusiefReserveringen = inclusiefReserveringen,
                VerbergBlokkeringen = verbergBlokkeringen
            });
            return results;
        }
    }
}
