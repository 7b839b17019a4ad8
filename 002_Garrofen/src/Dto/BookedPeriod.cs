using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Periode die gereserveerd is
    /// </summary>
    [DataContract]
    public class BookedPeriod
    {
        /// <summary>
        /// Datum van aankomst
        /// </summary>
        [DataMember]
        public DateTime Arrival { get; set; }
        /// <summary>
        /// Datum van vertrek
        /// </summary>
        [DataMember]
        public DateTime Departure { get; set; }
        /// <summary>
        /// Accommodatie die gereserveerd is of door blokkade is afgesloten
        /// </summary>
        [DataMember]
        public int ObjectId { get; set; }
        /// <summary>
        /// Is de ingelogde eigenaar de eigenaar van het object waar de periode op gereserveerd is, ópf geblokkeerd is
        /// </summary>
        [DataMember]
        public bool IsOwner { get; set; }
        /// <summary>
        /// Is de periode die gereserveerd is geblokkeerd
        /// </summary>
        [DataMember]
        public bool IsBlocked { get; set; }
        /// <summary>
        /// Has no DataMember, so this and the properties below are left out of the data contract
        /// and are never sent to clients.
        /// </summary>
        public DateTime? RowArrival { get; set; }
        /// <summary>
        /// Not serialized. It is only filled on this side.
        /// </summary>
        public DateTime? RowDeparture { get; set; }
        /// <remarks>Alleen gebruikt door de backoffice</remarks>
        public int Klant { get; set; }
        /// <summary>
        /// Not part of the data contract. Serialized clients receive only the members marked
        /// DataMember.
        /// </summary>
        public int ID { get; set; }
        /// <summary>
        /// Not serialized to clients.
        /// </summary>
        public string Name { get; set; }
        /// <summary>
        /// Reservation number. It is not serialized.
        /// </summary>
        public int Reserveringnummer { get; set; }
    }
}
