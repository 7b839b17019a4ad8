/*
 * Data-contract shape for one line of a reservation: its period, quantities, unit price, discount
 * and totals split into VAT parts, plus per-action amounts held in ActionAmount.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [Serializable]
    [DataContract]
    public class ReservationLine
    {
        /// <summary>
        /// Only Translations is created here; Actions and ActionAmounts stay null until they are
        /// assigned.
        /// </summary>
        public ReservationLine()
        {
            Translations = new List<CustomText>();
        }

        [DataMember]
        public ReservationLineType ReservationLineType { get; set; }
        [DataMember]
        public ExtraItem ExtraItem { get; set; }
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public int? TypeId { get; set; }
        /// <summary>
        /// Both period dates are nullable, and no check here keeps From before Until.
        /// </summary>
        [DataMember]
        public DateTime? From { get; set; }
        [DataMember]
        public DateTime? Until { get; set; }
        [DataMember]
        public decimal? Amount { get; set; }
        [DataMember]
        public decimal? Nights { get; set; }
        /// <summary>
        /// The three totals are separate settable values; nothing in this class keeps Total equal
        /// to TotalExVat plus TotalVat.
        /// </summary>
        [DataMember]
        public decimal Total { get; set; }
        [DataMember]
        public decimal TotalExVat { get; set; }
        [DataMember]
        public decimal TotalVat { get; set; }
        [DataMember]
        public int? Action { get; set; }
        [DataMember]
        public int? Rateplan { get; set; }
        [DataMember]
        public List<CustomText> Translations { get; set; }

        [DataMember]
        public decimal? UnitPrice { get; set; }
        [DataMember]
        public decimal? Discount { get; set; }

        [DataMember]
        public List<int> Actions { get; set; }
        [DataMember]
        public List<ActionAmount> ActionAmounts { get; set; }
    }

    [DataContract]
    public class ActionAmount
    {
        [DataMember]
        public int Id { get; set; }
        [DataMember]
        public decimal Amount { get; set; }
    }
}
