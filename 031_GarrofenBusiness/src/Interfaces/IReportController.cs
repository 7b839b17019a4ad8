/*
 * Declares the disposable reporting contract: analyses and analysis groups, a DevExpress
 * XtraReport factory, and many report-data queries. The queries return lists or aggregate objects,
 * filtered by date ranges, reservation id ranges, customer types or group ids. Only
 * GetAnalyseGroups and GetReport are asynchronous; every other member is synchronous. Callers
 * should wrap the report calls that BeginReserveringScope is meant to cover in a using block, so
 * the scope is disposed when they finish.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IReportController : IDisposable
    {
        Task<IEnumerable<AnalyseGroup>> GetAnalyseGroups();

        /// <summary>
        /// The report calls made until the returned scope is disposed fetch their data short-term,
        /// through a unit of work that is disposed with the scope.
        /// </summary>
        IDisposable BeginReserveringScope();

        /// <summary>
        /// Takes an array of AnalyseType values, so one call can request several types.
        /// </summary>
        List<Analyse> GetAnalyses(AnalyseType[] analyseType);

        Analyse GetAnalyseById(int AnalyseId);

        /// <summary>
        /// reportName selects the report and parameters is an object array; analyseId, databaseId
        /// and username default to null, and shouldHaveParameterlessConstructor defaults to false.
        /// </summary>
        Task<DevExpress.XtraReports.UI.XtraReport> GetReport(string reportName, int? analyseId, object[] parameters, bool shouldHaveParameterlessConstructor = false, int? databaseId = null, string username = null);

        /// <summary>
        /// Takes a year, group ids and KlantType values; peildatum is nullable and dateType is a
        /// DateType.
        /// </summary>
        List<Boekingsstand> GetBoekingStand(int year, List<int> groups, bool alsoShowHidden, List<KlantType> klanttype, bool showOptions, bool ShowConfirmations, bool gastNachten, DateTime? peildatum, DateType dateType);

        List<Pickup> GetPickup(DateTime peildatumvanaf, DateTime peildatumTotEnMet, DateTime from, DateTime until, bool onlyPickup, bool withCancellation);

        List<Boekingsstand> GetTargetPerType(int year);

    	/// <summary>
    	/// Returns one OmzetVerloop aggregate rather than a list, unlike most queries here.
    	/// </summary>
    	OmzetVerloop GetOmzetverloop(DateTime start, DateType dateType, int Weeknummer, bool showOptions, bool ShowConfirmations, bool guestNights, List<int> groups, DateTime? peildatum, bool exbtw);

        List<KlantPlaceholder> GetAdressenlijstKlanten(KlantType klanttype, int v1, int v2);

        List<CbsRapportRegel> GetCbsEnqueteRapport(DateTime @from, DateTime until, bool zondereigenaren, int objectOrGroupid);

		Bezettingsoverzicht GetBezettingsoverzicht(DateTime from, DateTime until, List<int> groups, bool alsoOptions, List<KlantType> klanttype);

		/// <summary>
		/// Unlike GetBezettingsoverzicht, takes a list of uitgezonderdeklanten ids plus a fromText
		/// string and an isTalrora flag.
		/// </summary>
		BezettingsgraadTotaal GetBezettingsgraad(DateTime from, DateTime until, bool inclusiefReserveringen, List<int> uitgezonderdeklanten, string fromText, bool isTalrora);

		List<EigenGebruikGroep> GetEigenGebruikGroep(DateTime from, DateTime until, List<ReserveringStatus> statussen);

		/// <summary>
		/// Filters by three date ranges (From/Until, arrival and departure), a reservation id range
		/// and an int array wijze, plus three bool switches.
		/// </summary>
		List<BetalingenReportPlaceholder> GetBetalingenReport(DateTime From, DateTime Until, DateTime arrivalFrom, DateTime arrivalUntil, DateTime departureFrom, DateTime departureUntil, int FromReservationId, int UntilReservationId, int[] wijze, bool OokImports, bool alleenTeExporteren, bool booqBetalingen);

		/// <summary>
		/// Same parameter list as GetBetalingenReport, without the arrival and departure ranges.
		/// </summary>
		List<BetalingenPerDagPlaceholder> GetBetalingenPerDagReport(DateTime From, DateTime Until, int FromReservationId, int UntilReservationId, int[] wijze, bool OokImports, bool alleenTeExporteren, bool booqBetalingen);

		/// <summary>
		/// Accommodatie is a nullable id; Reserveringen, Bevestigingen and Facturen are separate
		/// bool flags.
		/// </summary>
		List<EigenarenOmzet> GetOmzetlijstEigenarenReport(DateTime From, DateTime Until, bool Reserveringen, bool Bevestigingen, bool Facturen, int? Accommodatie);

		/// <summary>
		/// Shares its parameter list with GetVertrekkendeKlantenReport; aangepastvanaf is a
		/// nullable date.
		/// </summary>
		List<ReserveringPlaceholder> GetAankomendeKlantenReport(DateTime From, DateTime Until, bool InclusiefReserveringen, bool onlyOptionalCosts, DateTime? aangepastvanaf);

		List<ReserveringPlaceholder> GetVertrekkendeKlantenReport(DateTime From, DateTime Until, bool InclusiefReserveringen, bool onlyOptionalCosts, DateTime? aangepastvanaf);

		/// <summary>
		/// Takes a single Date instead of a range, plus an alleenIngecheckt flag.
		/// </summary>
		List<ReserveringPlaceholder> GetAanwezigheidslijstReport(DateTime Date, bool InclusiefReserveringen, bool alleenIngecheckt, bool onlyOptionalCosts, DateTime? aangepastvanaf);

		List<BtwReportPlaceholder> GetBtwReport(DateTime datumVanaf, DateTime datumTotEnMet, bool inclEindafrekeningen);

		/// <summary>
		/// Takes three date ranges (From/Until, vertrekVanaf/vertrekTotEnMet and
		/// boekvanaf/boektotenmet), plus a nullable aangepastvanaf.
		/// </summary>
		List<ReserveringPlaceholder> GetAlleReserveringenReport(DateTime From, DateTime Until, bool onlyOptionalCosts, bool withDeleted, DateTime? aangepastvanaf, DateTime vertrekVanaf, DateTime vertrekTotEnMet, DateTime boekvanaf, DateTime boektotenmet);

		/// <summary>
		/// This query and the next eight share one signature, an id range from FromdId to UntilId
		/// and a From/Until date range, and each returns ReserveringPlaceholder rows.
		/// </summary>
		List <ReserveringPlaceholder> GetReserveringenOpenstaandReport(int FromdId, int UntilId, DateTime From, DateTime Until);

		List<ReserveringPlaceholder> GetReserveringenMetAanbetalingReport(int FromdId, int UntilId, DateTime From, DateTime Until);

		List <ReserveringPlaceholder> GetReserveringenZonderBetalingReport(int FromdId ,int UntilId, DateTime From, DateTime Until);

		List<ReserveringPlaceholder> GetReserveringenMetVervallenAanbetalingReport(int FromdId, int UntilId, DateTime From, DateTime Until);

		List<ReserveringPlaceholder> GetReserveringenMetVervallenRestbetalingReport(int FromdId, int UntilId, DateTime From, DateTime Until);

		List<ReserveringPlaceholder> GetReserveringenNietGefactuureerdReport(int FromdId, int UntilId, DateTime From, DateTime Until);

		List<ReserveringPlaceholder> GetAlleFacturenEnAnnuleringenReport(int FromdId, int UntilId, DateTime From, DateTime Until);

		List<ReserveringPlaceholder> GetOpenstaandeFacturenReport(int FromdId, int UntilId, DateTime From, DateTime Until);

		List<ReserveringPlaceholder> GetVervallenFacturenReport(int FromdId, int UntilId, DateTime From, DateTime Until);

		/// <summary>
		/// Takes a date range only, with no id range.
		/// </summary>
		List <ReserveringPlaceholder> GetEindafrekeningenReport(DateTime From, DateTime Until);

		/// <summary>
		/// Takes one From date and an uitSluiten string, with no end date.
		/// </summary>
		List<ReserveringPlaceholder> GetReserveringenFacturenGefactureerdeKostenReportFromCashRegister(DateTime From, string uitSluiten);

		/// <summary>
		/// Overload with a nullable int extraKosten; the next overload takes a string instead, so a
		/// literal null argument is ambiguous between the two and does not compile.
		/// </summary>
		List <ReserveringPlaceholder> GetReserveringenFacturenGefactureerdeKostenReport(DateTime From, DateTime Until, int? extraKosten);

		List<ReserveringPlaceholder> GetReserveringenFacturenGefactureerdeKostenReport(DateTime From, DateTime Until, string extraKosten);

		/// <summary>
		/// Shares the string extraKosten signature with the overload above and with
		/// GetVertrekKostenReport.
		/// </summary>
		List<ReserveringPlaceholder> GetAankomstKostenReport(DateTime From, DateTime Until, string extraKosten);

		List <ReserveringPlaceholder> GetVertrekKostenReport(DateTime From, DateTime Until, string extraKosten);

		/// <summary>
		/// Keyed by the int jaar rather than a date range; datumsoort is a TouristTaxDateKind.
		/// </summary>
		List<ToeristenBelastingAangifte> GetToeristenBelastingAangifteReport(int jaar, int maxAantalNachtenToeristenbelasting, string correctiecodes, bool zonderEigenaren, TouristTaxDateKind datumsoort);

		/// <summary>
		/// Returns one WisselLijst aggregate; vanTot and alleAccomodaties are bool flags.
		/// </summary>
		WisselLijst GetWisselLijstReport(DateTime from, DateTime until, bool inclusiefReserveringen, bool vanTot, bool alleAccomodaties);

		List<TaakLijstItem> GetTakenLijstReport(DateTime From, DateTime Until, string Lijstnaam);

		/// <summary>
		/// KostenGroepen is a List of String; SchoonmaaklijstInterval is an int alongside
		/// From/Until and four bool flags.
		/// </summary>
		List<SchoonmaaklijstHotelPlaceholder> GetSchoonmaaklijstHotelReport(DateTime From, DateTime Until, int SchoonmaaklijstInterval, bool IncludeStays, bool OpVertrek, bool OpAankomst, List<String> KostenGroepen, bool metBlokkeringen);

		/// <summary>
		/// Takes a single date and returns one aggregate rather than rows.
		/// </summary>
		SchoonmaaklijstAccommodaties GetSchoonmaaklijstAccommodaties(DateTime date, bool inclusiefReserveringen, bool verbergBlokkeringen);

    }
}
