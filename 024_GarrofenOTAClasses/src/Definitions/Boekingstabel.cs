/*
 * Declares Boekingstabel, a serializable row with no behaviour. It ties a date range, Datum to
 * EindDatum, and a price to optional park, accommodation and arrangement ids. It also carries stay
 * limits, occupancy-based price variants and availability flags. Whoever builds or deserializes a
 * row sets every value.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System.Diagnostics;

    using System.Runtime.Serialization;

    using System;

    /// <summary>
    /// The debugger shows a row as Datum - EindDatum| PrijsWaarde, so the two dates and the price
    /// can be seen without expanding the object.
    /// </summary>
    [DebuggerDisplay("{Datum} - {EindDatum}| {PrijsWaarde}")]
    [DataContract]
    public class Boekingstabel
    {
        [DataMember]
        public int? ParkID { get; set; }
        [DataMember]
        public string ExternID { get; set; }
        [DataMember]
        public string Id { get; set; }
        [DataMember]
        public int PrijsID { get; set; }
        [DataMember]
        public int? AccommodatieID { get; set; }
        [DataMember]
        public int? ArrangementID { get; set; }
        [DataMember]
        public DateTime Datum { get; set; }
        [DataMember]
        public int MinimumAantalNachten { get; set; }
        [DataMember]
        public int? MaxStay { get; set; }
        [DataMember]
        public int? MaxStayOverride { get; set; }
        /// <summary>
        /// On the wire this member is named Prijs, not PrijsWaarde. Renaming the property keeps the
        /// contract, but changing Name breaks clients that read the serialized field.
        /// </summary>
        [DataMember (Name="Prijs")]
        public decimal PrijsWaarde { get; set; }
        [DataMember]
        public decimal OriginalBasePrice { get; set; }
        /// <summary>
        /// The stay and extra-person prices are nullable, so a missing price stays null and differs
        /// from a price of 0.
        /// </summary>
        [DataMember]
        public decimal? SingleStay { get; set; }
        [DataMember]
        public decimal? TripleStay { get; set; }
        [DataMember]
        public decimal? QuadStay { get; set; }
        [DataMember]
        public decimal? ExtraPerson { get; set; }
        [DataMember]
        public decimal? ExtraChild { get; set; }
        [DataMember]
        public decimal? ExtraBaby { get; set; }
        [DataMember]
        public decimal? ExtraSenior { get; set; }
        [DataMember]
        public bool NoDiscounts { get; set; }
        [DataMember]
        public int AantalNachten { get; set; }
        [DataMember]
        public DateTime EindDatum { get; set; }
        [DataMember]
        public bool HandmatigAangepast { get; set; }
        [DataMember]
        public bool Uitgeschakeld { get; set; }
        [DataMember]
        public bool Beschikbaar { get; set; }
        /// <summary>
        /// A nullable DateTime rather than a flag, so readers test HasValue.
        /// </summary>
        [DataMember]
        public DateTime? IsDeleted { get; set; }
        [DataMember]
        public bool IsPrijsPerPersoon { get; set; }
        [DataMember]
        public int BeschikbareUren { get; set; }
        [DataMember]
        public bool IsAankomstDag { get; set; }
        /// <summary>
        /// IsVertrekDag is nullable while IsAankomstDag is not, so only IsVertrekDag can be left
        /// unset.
        /// </summary>
        [DataMember]
        public bool? IsVertrekDag { get; set; }
        [DataMember]
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
    }
}
