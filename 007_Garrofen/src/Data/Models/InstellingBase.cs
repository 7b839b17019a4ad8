/*
 * Entity that stores a large set of configuration values as flat, independent properties, many
 * grouped by a shared name prefix per external integration. It has no logic of its own; other code
 * reads and writes these values directly. A Timestamp column guards concurrent saves, IsDeleted
 * and DatumtijdLaatstGewijzigd satisfy the soft-delete and last-modified interfaces, and three
 * NotMapped properties exist only in memory.
 */
using Garrofen.Data.Interfaces;
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Data.Models
{
    public class InstellingBase : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// [Timestamp] makes this byte array Entity Framework's concurrency token: the database
        /// sets it on each write, and a save whose loaded value no longer matches the stored one
        /// fails instead of overwriting the other edit.
        /// </summary>
        [Timestamp]
        public byte[] TimeStamp { get; set; }

        public int ID { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        /// <summary>
        /// A nullable date rather than a flag: null is the unset state and any value records a
        /// moment, so code that checks it must compare with null, not with true.
        /// </summary>
        public DateTime? IsDeleted { get; set; }

        /// <summary>
        /// These three NotMapped properties have no column; after a load NumberOfAccommodations is
        /// 0 and the two guest bounds are null until code assigns them.
        /// </summary>
        [NotMapped]
        public int NumberOfAccommodations { get; set; }
        [NotMapped]
        public int? MinimumNumberOfGuests { get; set; }
        [NotMapped]
        public int? MaximumNumberOfGuests { get; set; }

        public bool PrijzenInclusiefBtw { get; set; }
        /// <summary>
        /// Plain int: a new instance starts at 0 and nothing in this class advances it, so any
        /// caller that takes the next value must also store the incremented one.
        /// </summary>
        public int VolgendReserveringnummer { get; set; }
        public int VolgendFactuurnummer { get; set; }
        public string InvoicePrefix { get; set; }
        public DateTime? Aankomsttijd { get; set; }
        public DateTime? Vertrektijd { get; set; }
        public int? Baby { get; set; }
        public int? Kind { get; set; }
        public int? Senior { get; set; }
        public int? Jongeren { get; set; }
        public bool ProvisieOpBasisVanExclusiefBedrag { get; set; }
        public DateTime? UseNewPricingFromArrival { get; set; }
        public string HouseKeepingTextNaam { get; set; }
        public string HouseKeeping1Naam { get; set; }
        public string HouseKeeping2Naam { get; set; }
        public string HouseKeeping3Naam { get; set; }
        public string HouseKeeping4Naam { get; set; }
        public string HouseKeeping5Naam { get; set; }
        public int BepaalFactuurDatum { get; set; }
        public bool CashRegisterTicketsToNewInvoice { get; set; }
        public bool CashRegisterSplitTicketsPerTraveler { get; set; }
        public int BtwPercentageAccommodaties { get; set; }
        /// <summary>
        /// Decimal that is 0 on a new instance; what a zero step means is left to the code that
        /// rounds with it.
        /// </summary>
        public decimal RoundPricesTo { get; set; }
        public int? ParkID { get; set; }
        public string ExternID { get; set; }
        public string Naam { get; set; }
        public string Adres { get; set; }
        public string PostcodePlaats { get; set; }
        public string CatUrl { get; set; }
        public string CatRelationApiKey { get; set; }
        public bool CatSyncOnline { get; set; }
        /// <summary>
        /// Enum-typed, unlike most option fields here, which are plain int codes such as
        /// KoppelingDBType and BoekhoudKoppelingType.
        /// </summary>
        public CatPinNumberType CatPinNumberType { get; set; }
        public string CatCardTypeId { get; set; }
        /// <summary>
        /// Vrijveld1 to Vrijveld5 pair by number with Vrijveld1Naam to Vrijveld5Naam further down;
        /// nothing in this class ties a value to its label, so both sets must be kept in step.
        /// </summary>
        public string Vrijveld1 { get; set; }
        public string Vrijveld2 { get; set; }
        public string Vrijveld3 { get; set; }
        public string Vrijveld4 { get; set; }
        public string Vrijveld5 { get; set; }
        public string Iban { get; set; }
        public string Bic { get; set; }
        public string Vrijveld1Naam { get; set; }
        public string Vrijveld2Naam { get; set; }
        public string Vrijveld3Naam { get; set; }
        public string Vrijveld4Naam { get; set; }
        public string Vrijveld5Naam { get; set; }
        public bool AccommodatieRegelsOpSlotBijOpslaan { get; set; }
        public bool BlokkeringenOpTijd { get; set; }
        public bool BtwPlichtig { get; set; }
        public bool RateplanRequired { get; set; }
        public bool ShowArrangementChooser { get; set; }
        public bool BetalenViaMijnOmgeving { get; set; }
        /// <summary>
        /// Aanbetalingsperiode, Aanbetalingspercentage and AanbetalingsBedrag are all nullable, so
        /// each may be absent independently of the others.
        /// </summary>
        public int? Aanbetalingsperiode { get; set; }
        public decimal? Aanbetalingspercentage { get; set; }
        public decimal Versie { get; set; }
        public int KoppelingDBType { get; set; }
        public string KoppelingGebruiker { get; set; }
        public string KoppelingWachtwoord { get; set; }
        public string KoppelingServer { get; set; }
        public bool SubtractPayOnArrivalAccoringToPercentage { get; set; }
        public string KoppelingAdministratie { get; set; }
        public DateTime? LaatsteExport { get; set; }
        /// <summary>
        /// Aanbetalings, Betaal and Optie each use the same trio of nullable ints (a period, a
        /// VoorNa and a Datumsoort field); the meaning of each int code is set by the code that
        /// reads them, not by this class.
        /// </summary>
        public int? AanbetalingsVoorNa { get; set; }
        public int? AanbetalingsDatumsoort { get; set; }
        public int? Betaalperiode { get; set; }
        public int? BetaalVoorNa { get; set; }
        public int? BetaalDatumsoort { get; set; }
        public int? Optieperiode { get; set; }
        public int? OptieVoorNa { get; set; }
        public int? OptieDatumsoort { get; set; }
        public int? BtwPercentageEindafrekening { get; set; }
        public int? GrootboekrekeningEindafrekening { get; set; }
        public string Algemenevoorwaarden { get; set; }
        public int BepaalAanvullendeFactuurDatum { get; set; }
        public int BepaalAnulleringFactuurDatum { get; set; }

        public bool BerekendeProvisieIsExclusiefBtw { get; set; }
        public bool OnlinebetalenActief { get; set; }
        public string OnlinebetalenLogin { get; set; }
        public string OnlinebetalenWachtwoord { get; set; }
        public string OnlinebetalenSuccessUrl { get; set; }
        public string OnlinebetalenFailedUrl { get; set; }
        /// <summary>
        /// Plain int fields, so an unset value reads as 0 rather than null; no code table for them
        /// is defined in this class.
        /// </summary>
        public int OnlineBetaalmogelijkheden { get; set; }
        public int OnlineBetalenBedrag { get; set; }
        public bool OnlineBetalenDirectInBoekhouding { get; set; }
        public int? OnlineBetalenBetaalwijze { get; set; }
        public int? OnlineBetalenProvider { get; set; }
        public int BoekhoudKoppelingType { get; set; }
        public string BoekhoudDagboekVerkoop { get; set; }
        public string SmartHotelAgentSine { get; set; }
        public string SmartHotelPassword { get; set; }
        public string SmartHotelHotelCode { get; set; }
        public string SmartHotelUrl { get; set; }
        public string SmartHotelAPIKey { get; set; }
        public bool BellVillaZonderCommissie { get; set; }
        public int CubilisModificationsVerwerken { get; set; }
        public int CubilisCancellationsVerwerken { get; set; }
        public string AirbnbRefreshtoken { get; set; }
        public string AirbnbAccesstoken { get; set; }
        /// <summary>
        /// Not nullable: a new or never-set instance holds DateTime.MinValue, so comparing it with
        /// the current UTC time treats such a token as long expired.
        /// </summary>
        public DateTime AirbnbnTokenExpiresAtUtc { get; set; }
        public string AirbnbUseridstr { get; set; }
        public string WebhotelierUsername { get; set; }
        public string WebhotelierPassword { get; set; }
        public string WebhotelierPropertyCode { get; set; }
        public bool WebhotelierToPMS { get; set; }
        public bool NuvoposExportOnCheckin { get; set; }
        public bool NuvoposImportOnCheckout { get; set; }
        public DateTime? OnlineBoekenTotEnMet { get; set; }
        public int? MinimumAantalDagenBoeken { get; set; }
        /// <summary>
        /// Nullable bool, so it has three states: null, true and false.
        /// </summary>
        public bool? ReserveringenUploaden { get; set; }
        public decimal? AanbetalingsBedrag { get; set; }
        public bool BoekenPerGroep { get; set; }
        public DateTime? BlokkerenTotEnMet { get; set; }
        public string CubilisEmail { get; set; }
        public string CubilisPassword { get; set; }
        public bool CubilisBijwerken { get; set; }
        public int PrijsTypeAccommodaties { get; set; }
        public string KoppelingLoginName { get; set; }
        public string KoppelingLoginPassword { get; set; }
        public int? KoppelingOnlineAdministrationId { get; set; }
        public string NuvoposAccessToken { get; set; }
        public string NuvoposUrl { get; set; }
        public string NuvopoDescription { get; set; }
        /// <summary>
        /// Four nullable ints under one prefix; each can be null independently.
        /// </summary>
        public int? NuvoposGeen { get; set; }
        public int? NuvoposLaag { get; set; }
        public int? NuvoposHoog { get; set; }
        public int? NuvoposOverig { get; set; }
        public bool NuvoposVerzamelen { get; set; }
        public int? GrootboekRekeningVooruitbetalingen { get; set; }
        public decimal? PercentageVooruitBetalingen { get; set; }
        public string KeyplanUsername { get; set; }
        public string KeyplanPassword { get; set; }
        public string KeyplanCompanyId { get; set; }
        public bool KeyplanV2 { get; set; }
        public string VeltetroMCNummer { get; set; }
        public string VeltetroBenutzername { get; set; }
        public string VeltetroKennwort { get; set; }
        /// <summary>
        /// Non-nullable ints: a new instance has 0 for VeltetroGemeindenummer and for both ends of
        /// the MeldescheinnummerMin/Max range, and this class does not check that Min stays at or
        /// below Max.
        /// </summary>
        public int VeltetroGemeindenummer { get; set; }
        public string VeltetroBetriebsKennzeichen { get; set; }
        public int VeltetroMeldescheinnummerMin { get; set; }
        public int VeltetroMeldescheinnummerMax { get; set; }
        public string Facility2Username { get; set; }
        public string Facility2Password { get; set; }
        public bool EnableKeyplanSync { get; set; }


        /// <summary>
        /// Four independent booleans; each is false on a new instance, so every such option starts
        /// off until set.
        /// </summary>
        public bool CanCreateBookingOwners { get; set; }
        public bool OwnerCanApproveOptions { get; set; }
        public bool OwnerCanCreateBlocks { get; set; }
        public bool OwnerCanCreateContentUpdates { get; set; }

        public DateTime? LastSyncKeyplan { get; set; }

        public bool CanCreateBookingBookingForOther { get; set; }
        public string CcvApiKey { get; set; }
        /// <summary>
        /// PreferNotConnectedOnSundaysFromAmount is a plain int paired by name with the flag above
        /// it; it holds 0 unless set.
        /// </summary>
        public bool PreferNotConnectedOnSundays { get; set; }
        public int PreferNotConnectedOnSundaysFromAmount { get; set; }
        public string StEnDIdentifierType { get; set; }
        public string StEnDTemplateId { get; set; }
        /// <summary>
        /// Stored as a single string; any structure inside it is not interpreted by this class.
        /// </summary>
        public string StEnDCustomFields { get; set; }
        public string StEnDUsername { get; set; }
        public string StEnDPassword { get; set; }
    }
}
