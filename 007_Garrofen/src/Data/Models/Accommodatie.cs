/*
 * Accommodatie is a stored entity that also travels as a data contract, and attributes decide for
 * each property whether its value is stored, serialized, both or neither. Its constructor fills
 * most navigation collections with empty lists. Two members work on loaded data: Capaciteit turns
 * a missing Slaapplaatsen into 0, and IsBlockedInDaterange tests the AccommodatieBlokkering list
 * for an overlap with another block, with both ends inclusive. AccommodationRoom hangs under an
 * accommodation with its own features and sleep places. AccommodationRoomFeature keeps each value
 * as text and converts it on request by the KenmerkSoort the caller supplies.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// With DataContract on the class, only members marked DataMember are serialized, so unmarked
    /// ones such as AccommodationCommisionAgreement, LaatsteOvernachting and AankomstDagen are left
    /// out.
    /// </summary>
    [DataContract]
    public class Accommodatie : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// Fifteen collections start empty so code can add to them before anything is loaded.
        /// ArrangementAccommodaties is not set here and stays null until it is assigned or loaded.
        /// DataContractSerializer runs no constructor when deserializing, so on a deserialized
        /// instance any collection absent from the incoming data is null.
        /// </summary>
        public Accommodatie()
        {
            this.Boekingstabel = new List<Boekingstabel>();
            // AccommodatieAfbeelding, AccommodatieKosten and SleepPlaces get a BindingList, which
            // raises ListChanged when items are added or removed, so bound views follow the
            // changes; the other collections are plain Lists.
            this.AccommodatieAfbeelding = new BindingList<AccommodatieAfbeelding>();
            this.AccommodatieKenmerk = new List<AccommodatieKenmerk>();
            this.AccommodatieKosten = new BindingList<AccommodatieKosten>();
            this.AccommodatieLand = new List<AccommodatieLand>();
            this.ActieAccommodatie = new List<ActieAccommodatie>();
            this.KortingJaar = new List<KortingJaar>();
            this.ReserveringRegel = new List<ReserveringRegel>();
            this.AccommodatieBlokkering = new List<AccommodatieBlokkering>();
            this.ReserveringReiziger = new List<ReserveringReiziger>();
            AccommodatieChannelSettings = new List<AccommodatieChannelSetting>();
            this.AccommodatieEigenaarRegel = new List<AccommodatieEigenaarRegel>();
            AccommodationCommisionAgreement = new List<Garrofen.Models.AccommodationCommisionAgreement>();
            this.AccommodationRoom = new List<AccommodationRoom>();
            SleepPlaces = new BindingList<SleepPlace>();
        }

        [DataMember]
        public int? ParkID { get; set; }
        [DataMember]
        public string ExternID { get; set; }
        [DataMember]
        public int ID { get; set; }
        [DataMember]
        public string Naam { get; set; }
        [DataMember]
        public string HotekCode { get; set; }
        [DataMember]
        public string HotekDoors { get; set; }
        /// <summary>
        /// A null here makes Capaciteit 0.
        /// </summary>
        [DataMember]
        public int? Slaapplaatsen { get; set; }
        [DataMember]
        public int? BabyCountWithoutBed { get; set; }
        [DataMember]
        public bool Disabled { get; set; }
        [DataMember]
        public string Memo { get; set; }
        [DataMember]
        public int? MinAantalPersonen { get; set; }
        [DataMember]
        public bool HuisdierenToegestaan { get; set; }
        [DataMember]
        public bool OnlineBeschikbaar { get; set; }
        [DataMember]
        public bool BeschikbaarInEigenarenOmgeving { get; set; }
        [DataMember]
        public Guid? Guid { get; set; }
        [DataMember]
        public int? Grootboekrekening { get; set; }
        /// <summary>
        /// This ID takes the contract name ReserveringGroep, so the ReserveringGroep navigation
        /// further down is serialized as ReserveringGroepObject; two members with one contract name
        /// cannot coexist in a data contract.
        /// </summary>
        [DataMember(Name = "ReserveringGroep")]
        public int? ReserveringGroepID { get; set; }
        [DataMember]
        public int? KleurInPlanbord { get; set; }
        [DataMember]
        public bool PrijsPerPersoon { get; set; }
        /// <summary>
        /// NotMapped together with DataMember means no column backs the value, yet it is
        /// serialized, so it holds something only if code fills it after loading. ReviewId,
        /// NumberOfReviews, ReviewRating and ParkApiKey work the same way.
        /// </summary>
        [NotMapped]
        [DataMember]
        public string Annuleringsvoorwaarden { get; set; }
        [DataMember]
        public string Adres { get; set; }
        [DataMember]
        public string Postcode { get; set; }
        [DataMember]
        public string Plaats { get; set; }
        [DataMember]
        public int? LandID { get; set; }
        [DataMember]
        public bool IsMaster { get; set; }
        [DataMember]
        public string TorUsername { get; set; }
        [DataMember]
        public string TorPassword { get; set; }
        [DataMember]
        public string TorCode { get; set; }
        [DataMember]
        public TorPriceSyncType TorPriceSyncType { get; set; }
        [DataMember]
        public int TorType { get; set; }
        [DataMember]
        public int? Code { get; set; }
        [DataMember]
        public string ATLUsername { get; set; }
        [DataMember]
        public string ATLPassword { get; set; }
        [DataMember]
        public string ATLCode { get; set; }
        [DataMember]
        public string ATLPriceCode { get; set; }
        [DataMember]
        public ATLPriceSyncType ATLPriceSyncType { get; set; }
        [DataMember]
        public bool IsObject { get; set; }
        [DataMember]
        public int RecommendedSortOrder { get; set; }
        [DataMember]
        public int? PersonsIncludedInRent { get; set; }
        [DataMember]
        public string ICalCalendars { get; set; }
        [DataMember]
        public bool SyncWithChannelManager { get; set; }
        [DataMember]
        public string ChannelManagerRateCode { get; set; }
        [DataMember]
        public string WebhotelierCode { get; set; }
        [DataMember]
        public string HcontrolEmail { get; set; }
        [DataMember]
        public string TapKeyLocks { get; set; }
        [DataMember]
        public string HcontrolSecret { get; set; }
        [DataMember]
        public string HcontrolPassword { get; set; }
        [DataMember]
        public int HcontrolMargin { get; set; }
        [DataMember]
        public bool HcontrolSendPhone { get; set; }
        [DataMember]
        public bool HcontrolSendPlate { get; set; }
        [DataMember]
        public int HcontrolMarginArrival { get; set; }
        [DataMember]
        public string BarrierCode { get; set; }
        [DataMember]
        public int? Eigenaar { get; set; }
        [DataMember]
        public DateTime? Aankomsttijd { get; set; }
        [DataMember]
        public DateTime? Vertrektijd { get; set; }
        [DataMember]
        public int? ColorHeader { get; set; }
        [DataMember]
        public int? LegionellaLocationID { get; set; }
        [DataMember]
        public string LegionellaApiKey { get; set; }
        [DataMember]
        public DateTime? ExludeFromReports { get; set; }
        [DataMember]
        public DateTime? HControlSendOn { get; set; }
        [DataMember]
        public DateTime? HControlReceivedOn { get; set; }
        [DataMember]
        public AccommodationAvailability AccommodationAvailability { get; set; }
        /// <summary>
        /// Timestamp makes this a concurrency token that Entity Framework checks on update, so a
        /// save fails with a concurrency exception, rather than overwriting, if the row changed
        /// after it was read.
        /// </summary>
        [Timestamp]
        [DataMember]
        public byte[] TimeStamp { get; set; }
        [DataMember]
        public string UrlWebsite { get; set; }
        [DataMember]
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        /// <summary>
        /// IsDeleted is a nullable date, not a bool, so a test for deletion checks HasValue.
        /// </summary>
        [DataMember]
        public DateTime? IsDeleted { get; set; }
        [DataMember]
        public decimal? AanbetalingsPercentage { get; set; }
        [DataMember]
        public decimal? AanbetalingsBedrag { get; set; }
        [DataMember]
        public int? BtwTarief { get; set; }
        [DataMember]
        public string CubilisId { get; set; }
        [DataMember]
        public bool? OmzetEigenaarTonen { get; set; }
        [DataMember]
        public bool AfrekenenUitPoule { get; set; }
        [NotMapped]
        [DataMember]
        public int? ReviewId { get; set; }
        [NotMapped]
        [DataMember]
        public int NumberOfReviews { get; set; }
        [NotMapped]
        [DataMember]
        public double? ReviewRating { get; set; }
        [DataMember]
        public int AantalHuisdieren { get; set; }
        [DataMember]
        public string Locatie { get; set; }
        [DataMember]
        public string GeoCode { get; set; }
        [DataMember]
        public string VrijVeld1 { get; set; }
        [DataMember]
        public string VrijVeld2 { get; set; }
        [DataMember]
        public string VrijVeld3 { get; set; }
        [DataMember]
        public string VrijVeld4 { get; set; }
        [DataMember]
        public string VrijVeld5 { get; set; }
        [DataMember]
        public int? LegionellaID { get; set; }
        [DataMember]
        public DateTime? LastLegionellaUpdate { get; set; }
        [DataMember]
        public decimal TorToeslag { get; set; }
        [DataMember]
        public decimal ATLToeslag { get; set; }
        [DataMember]
        public bool TorToeslagIsPercentage { get; set; }
        [DataMember]
        public bool ATLToeslagIsPercentage { get; set; }
        [DataMember]
        public decimal ATLCommission { get; set; }
        [DataMember]
        public int? Oppervlakte { get; set; }
        [DataMember]
        public int? OppervlakteBuiten { get; set; }
        [DataMember]
        public string LinkedAccommodations { get; set; }
        [DataMember]
        public string SpecificatieCode { get; set; }
        [DataMember]
        public DateTime? OnlineBoekenTotEnMet { get; set; }
        [DataMember]
        public decimal? PercentageVooruitBetalingen { get; set; }

        /// <summary>
        /// The virtual navigation collections below can be filled on first access by lazy-loading
        /// proxies.
        /// </summary>
        [DataMember]
        public virtual IList<Boekingstabel> Boekingstabel { get; set; }
        [DataMember]
        public virtual Klant Klant { get; set; }
        [DataMember(Name = "ReserveringGroepObject")]
        public virtual ReserveringGroep ReserveringGroep { get; set; }
        [DataMember]
        public virtual IList<AccommodationRoom> AccommodationRoom { get; set; }
        /// <summary>
        /// This mapped collection has no DataMember, so it is never serialized with the
        /// accommodation. Its element type comes from Garrofen.Models, not Garrofen.Data.Models.
        /// </summary>
        public virtual IList<Garrofen.Models.AccommodationCommisionAgreement> AccommodationCommisionAgreement { get; set; }
        [DataMember]
        public virtual IList<AccommodatieAfbeelding> AccommodatieAfbeelding { get; set; }
        [DataMember]
        public virtual IList<AccommodatieBlokkering> AccommodatieBlokkering { get; set; }
        [DataMember]
        public virtual IList<ArrangementAccommodaties> ArrangementAccommodaties { get; set; }
        [DataMember]
        public virtual IList<AccommodatieKenmerk> AccommodatieKenmerk { get; set; }
        [DataMember]
        public virtual IList<AccommodatieKosten> AccommodatieKosten { get; set; }
        [DataMember]
        public virtual IList<AccommodatieEigenaarRegel> AccommodatieEigenaarRegel { get; set; }
        [DataMember]
        public virtual IList<AccommodatieLand> AccommodatieLand { get; set; }
        [DataMember]
        public virtual IList<ActieAccommodatie> ActieAccommodatie { get; set; }
        [DataMember]
        public virtual IList<KortingJaar> KortingJaar { get; set; }
        [DataMember]
        public virtual IList<ReserveringRegel> ReserveringRegel { get; set; }
        [DataMember]
        public virtual IList<ReserveringReiziger> ReserveringReiziger { get; set; }
        [DataMember]
        public virtual IList<AccommodatieChannelSetting> AccommodatieChannelSettings { get; set; }
        /// <summary>
        /// Unlike the other navigation collections, SleepPlaces is not virtual, so a lazy-loading
        /// proxy cannot fill it on access; it has to be included in the query or loaded explicitly.
        /// </summary>
        [DataMember]
        public BindingList<SleepPlace> SleepPlaces { get; set; }

        [NotMapped]
        [DataMember]
        public string ParkApiKey { get; set; }
        /// <summary>
        /// LaatsteOvernachting, HoofdAfbeeldingID, EigenaarKlant and AankomstDagen are neither
        /// mapped nor serialized, so they exist only in memory. AankomstDagen stays null until
        /// assigned, because the constructor leaves it out.
        /// </summary>
        [NotMapped]
        public DateTime? LaatsteOvernachting { get; set; }
        [NotMapped]
        public int? HoofdAfbeeldingID { get; set; }
        [NotMapped]
        public Klant EigenaarKlant { get; set; }
        [NotMapped]
        public List<DateTime> AankomstDagen { get; set; }

        /// <summary>
        /// Displays and debuggers that call ToString show Naam, which can be null.
        /// </summary>
        public override string ToString()
        {
            return Naam;
        }

        /// <summary>Number of persons the accommodation holds: its sleeping places.</summary>
        [NotMapped]
        public int Capaciteit => Slaapplaatsen.GetValueOrDefault();

        /// <summary>True when one of this accommodation's blocks overlaps the period of the given block.</summary>
        public bool IsBlockedInDaterange(AccommodatieBlokkering blokkering) => AccommodatieBlokkering.Any(b => b.Vanaf <= blokkering.TotEnMet && blokkering.Vanaf <= b.TotEnMet);
    }

    /// <summary>
    /// A room of one accommodation. Its constructor starts both of its collections empty.
    /// </summary>
    public class AccommodationRoom : IBusinessEntity
    {
        public AccommodationRoom()
        {
            this.AccommodationRoomFeature = new List<AccommodationRoomFeature>();
            SleepPlaces = new List<SleepPlace>();
        }

        public int ID { get; set; }
        public int AccommodatieID { get; set; }
        public AccommodationRoomType AccommodationRoomType { get; set; }

        /// <summary>
        /// Keeping this back-reference out of serialization stops a serialized accommodation from
        /// looping from each listed room back to itself.
        /// </summary>
        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }

        [DataMember]
        public virtual IList<AccommodationRoomFeature> AccommodationRoomFeature { get; set; }

        [DataMember]
        public virtual IList<SleepPlace> SleepPlaces { get; set; }
    }

    /// <summary>
    /// The feature value is stored as text in Waarde, KenmerkID identifies the feature, and
    /// TypedWaarde converts the text by the kind the caller passes.
    /// </summary>
    public class AccommodationRoomFeature : IBusinessEntity
    {
        public int ID { get; set; }
        public int AccommodationRoomID { get; set; }
        public string Waarde { get; set; }
        public int KenmerkID { get; set; }

        /// <summary>
        /// Both back-references are excluded from serialization, so a serialized room carries its
        /// features without the room and Kenmerk objects behind them.
        /// </summary>
        [IgnoreDataMember]
        public virtual AccommodationRoom AccommodationRoom { get; set; }

        [IgnoreDataMember]
        public virtual Kenmerk Kenmerk { get; set; }

        /// <summary>
        /// The kind comes from the caller rather than from the Kenmerk navigation, so the method
        /// works without that reference loaded. No branch throws on text it cannot parse; each one
        /// falls back to a value.
        /// </summary>
        public object TypedWaarde(KenmerkSoort soort)
        {
            switch (soort)
            {
                // bool.TryParse accepts "true" or "false" in any letter case, so "True" gives
                // true, while null, "1" and "yes" fail and give false.
                case KenmerkSoort.Boolean:
                    bool boolWaarde;
                    if (bool.TryParse(Waarde, out boolWaarde))
                        return boolWaarde;
                    return false;
                // Decimal and Currency share this parse, which follows the current culture:
                // "12.50" gives 12.5 where the period is the decimal separator, but can read as
                // 1250 under a culture such as Dutch, where the period groups thousands. On
                // failure the result is 0 boxed as an int, not as a decimal.
                case KenmerkSoort.Decimal:
                case KenmerkSoort.Currency:
                    decimal decimalWaarde;
                    if (decimal.TryParse(Waarde, out decimalWaarde))
                        return decimalWaarde;
                    return 0;
                // Null, text beyond the int range, or text with a decimal part fails and gives 0,
                // so "3.0" yields 0.
                case KenmerkSoort.Integer:
                    int intWaarde;
                    if (int.TryParse(Waarde, out intWaarde))
                        return intWaarde;
                    return 0;
                // Text turns null into an empty string, and any other kind falls to the default
                // branch, which returns Waarde unchanged, including null.
                case KenmerkSoort.Text:
                    return (Waarde ?? "").ToString();
                default:
                    return Waarde;
            }
        }
    }
}
