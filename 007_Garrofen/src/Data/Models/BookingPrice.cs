/*
 * Holds one priced availability row: an accommodation or group, an optional package, arrival and
 * departure dates, stock, occupancy prices, extra-person rates, and strings of possible and used
 * action and discount ids. Equality goes by value over the pricing content and leaves out the row
 * ID, park, external id, change time and deletion mark. So two rows from different sources are
 * equal when they price the same stay the same way. The hash uses the same fields minus
 * AmountAvailable, which keeps equal objects on equal hashes, and the == and != operators use this
 * equality rather than references.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// In the debugger a row reads as "arrival - departure | group.accommodation | standard price".
    /// </summary>
    [DebuggerDisplay("{ArrivalDate} - {DepartureDate} | {GroupID}.{AccommodationID} | {StandardStay}")]
    [System.Runtime.Serialization.DataContractAttribute()]
    public class BookingPrice : IBusinessEntity, IDatumtijdLaatstGewijzigd, IEquatable<BookingPrice>
    {
        /// <summary>
        /// ID is not part of equality, so a stored row and an unsaved copy with the same content
        /// are equal.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int ID { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<DateTime> DatumtijdLaatstGewijzigd { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ParkID { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ExternID { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> AccommodationID { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> GroupID { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ArrangementID { get; set; }

        /// <summary>
        /// Compared in Equals but left out of GetHashCode, so rows that differ only in stock share
        /// a hash yet stay distinct.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int AmountAvailable { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.DateTime ArrivalDate { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.DateTime DepartureDate { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> SingleStay { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> StandardStay { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> TripleStay { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> QuadStay { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> ExtraPerson { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> ExtraChild { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> ExtraBaby { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> ExtraSenior { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool NoDiscounts { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool IsPricePerPerson { get; set; }

        /// <summary>
        /// These id lists are compared as whole strings with ordinal rules, so "1,2" and "2,1"
        /// count as different.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string PossibleActionIds { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string PossibleArrangementIds { get; set; }


        [System.Runtime.Serialization.DataMemberAttribute()]
        public string UsedPriceDiscounts { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string UsedPriceActions { get; set; }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<System.DateTime> IsDeleted { get; set; }

        /// <summary>
        /// Any object that is not a BookingPrice, null included, becomes null through the cast and
        /// so compares unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as BookingPrice);
        }

        /// <summary>
        /// A null other returns false at once. Nullable fields are equal when both are null and
        /// unequal when only one is.
        /// </summary>
        public bool Equals(BookingPrice other)
        {
            return other != null &&
                   AccommodationID == other.AccommodationID &&
                   GroupID == other.GroupID &&
                   ArrangementID == other.ArrangementID &&
                   ArrivalDate == other.ArrivalDate &&
                   DepartureDate == other.DepartureDate &&
                   SingleStay == other.SingleStay &&
                   StandardStay == other.StandardStay &&
                   TripleStay == other.TripleStay &&
                   QuadStay == other.QuadStay &&
                   ExtraPerson == other.ExtraPerson &&
                   ExtraChild == other.ExtraChild &&
                   ExtraBaby == other.ExtraBaby &&
                   ExtraSenior == other.ExtraSenior &&
                   NoDiscounts == other.NoDiscounts &&
                   PossibleActionIds == other.PossibleActionIds &&
                   PossibleArrangementIds == other.PossibleArrangementIds &&
                   IsPricePerPerson == other.IsPricePerPerson &&
                   UsedPriceActions == other.UsedPriceActions &&
                   UsedPriceDiscounts == other.UsedPriceDiscounts &&
                   AmountAvailable == other.AmountAvailable;
        }

        /// <summary>
        /// Each field hash is folded in by a multiply and an add, and the arithmetic wraps on
        /// overflow in the default unchecked context. Null nullables and null strings hash to zero
        /// without throwing.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = 1178435855;
            hashCode = hashCode * -1521134295 + AccommodationID.GetHashCode();
            hashCode = hashCode * -1521134295 + GroupID.GetHashCode();
            hashCode = hashCode * -1521134295 + ArrangementID.GetHashCode();
            hashCode = hashCode * -1521134295 + ArrivalDate.GetHashCode();
            hashCode = hashCode * -1521134295 + DepartureDate.GetHashCode();
            hashCode = hashCode * -1521134295 + SingleStay.GetHashCode();
            hashCode = hashCode * -1521134295 + StandardStay.GetHashCode();
            hashCode = hashCode * -1521134295 + TripleStay.GetHashCode();
            hashCode = hashCode * -1521134295 + QuadStay.GetHashCode();
            hashCode = hashCode * -1521134295 + ExtraPerson.GetHashCode();
            hashCode = hashCode * -1521134295 + ExtraChild.GetHashCode();
            hashCode = hashCode * -1521134295 + ExtraBaby.GetHashCode();
            hashCode = hashCode * -1521134295 + ExtraSenior.GetHashCode();
            hashCode = hashCode * -1521134295 + NoDiscounts.GetHashCode();
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(PossibleActionIds);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(PossibleArrangementIds);
            hashCode = hashCode * -1521134295 + IsPricePerPerson.GetHashCode();
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(UsedPriceDiscounts);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(UsedPriceActions);
            return hashCode;
        }

        /// <summary>
        /// The default comparer treats two nulls as equal and a single null as unequal before it
        /// calls Equals, so null operands need no separate check.
        /// </summary>
        public static bool operator ==(BookingPrice left, BookingPrice right)
        {
            return EqualityComparer<BookingPrice>.Default.Equals(left, right);

        }

        /// <summary>
        /// Defined as the negation of ==, so the two operators cannot disagree.
        /// </summary>
        public static bool operator !=(BookingPrice left, BookingPrice right)
        {
            return !(left == right);
        }
    }

}
