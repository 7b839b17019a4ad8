/*
 * Defines a rate type and a restriction type whose equality and hash codes come from their field
 * values. Instances can therefore be compared or deduplicated by content, for example in hash sets
 * or dictionary keys. Each type compares its fields one by one with ==. Its hash folds those same
 * fields into one number, using a fixed seed and multiplier. Rates keep dates and amounts as
 * strings, so their equality is textual; restrictions keep dates as DateTime and each weekday's
 * stay limits as separate fields.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Shared
{
    /// <summary>
    /// A base class containing the base properties for a rate.
    /// Contains an equals method and a hashcode, for easy comparison 
    /// with the public interface of the API.
    /// </summary>
    public class RateBase : IEquatable<RateBase>
    {
        public string RoomId { get; set; }
        public string RatePlanCode { get; set; }
        /// <summary>
        /// Start and End are text, so the same date written in two formats compares unequal.
        /// </summary>
        public string Start { get; set; }
        public string End { get; set; }
        /// <summary>
        /// The amount is compared as text, so "1000" and "01000" count as different rates.
        /// </summary>
        public string AmmountAfterTaxMultipliedBy100 { get; set; }
        public string SingleUse { get; set; }
        public string TripleUse { get; set; }
        public string QuadUse { get; set; }
        /// <summary>
        /// Guest counts are nullable; two nulls compare equal, and null never equals a number.
        /// </summary>
        public int? MinNumberOfGuests { get; set; }
        public int? MaxNumberOfGuests { get; set; }

        /// <summary>
        /// Anything that is not a RateBase, including null, becomes null through the as cast and so
        /// compares unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as RateBase);
        }

        /// <summary>
        /// All ten fields must match. Strings use ordinal, case-sensitive ==, and nullable counts
        /// match when both are null or both hold the same value.
        /// </summary>
        public bool Equals(RateBase other)
        {
            return other != null &&
                   RoomId == other.RoomId &&
                   RatePlanCode == other.RatePlanCode &&
                   Start == other.Start &&
                   End == other.End &&
                   AmmountAfterTaxMultipliedBy100 == other.AmmountAfterTaxMultipliedBy100 &&
                   SingleUse == other.SingleUse &&
                   TripleUse == other.TripleUse &&
                   QuadUse == other.QuadUse &&
                   MinNumberOfGuests == other.MinNumberOfGuests &&
                   MaxNumberOfGuests == other.MaxNumberOfGuests;
        }

        /// <summary>
        /// Hashes the same ten fields that Equals compares, so equal rates always give equal
        /// hashes. The multiply-and-add steps rely on integer overflow wrapping, which holds in the
        /// default unchecked context.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = 477637196;
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(RoomId);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(RatePlanCode);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(Start);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(End);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(AmmountAfterTaxMultipliedBy100);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(SingleUse);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(TripleUse);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(QuadUse);
            // Guest counts are hashed through their text: null becomes "" and 2 becomes "2". Equal
            // values still give equal hashes, and the order of Max before Min here does not affect
            // correctness.
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(MaxNumberOfGuests.ToString());
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(MinNumberOfGuests.ToString());

            return hashCode;
        }
    }

    /// <summary>
    /// A base class containing the base properties for a restriction.
    /// Contains an equals method and a hashcode, for easy comparison 
    /// with the public interface of the API.
    /// </summary>
    public class RestrictionBase : IEquatable<RestrictionBase>
    {
        public string RoomId { get; set; }
        public string RatePlanCode { get; set; }
        /// <summary>
        /// Start and End are full DateTime values; == compares ticks, so the same day at different
        /// times counts as unequal.
        /// </summary>
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public bool Closed { get; set; }
        /// <summary>
        /// Each weekday minimum stay is a plain int, so an unset minimum reads as 0.
        /// </summary>
        public int MinLenghtOfStayMa { get; set; }
        public int MinLenghtOfStayDi { get; set; }
        public int MinLenghtOfStayWo { get; set; }
        public int MinLenghtOfStayDo { get; set; }
        public int MinLenghtOfStayVr { get; set; }
        public int MinLenghtOfStayZa { get; set; }
        public int MinLenghtOfStayZo { get; set; }
        /// <summary>
        /// Maximum stays are nullable, so a missing maximum stays distinct from any number,
        /// including 0.
        /// </summary>
        public int? MaxLenghtOfStayMa { get; set; }
        public int? MaxLenghtOfStayDi { get; set; }
        public int? MaxLenghtOfStayWo { get; set; }
        public int? MaxLenghtOfStayDo { get; set; }
        public int? MaxLenghtOfStayVr { get; set; }
        public int? MaxLenghtOfStayZa { get; set; }
        public int? MaxLenghtOfStayZo { get; set; }
        public int ArrivalDays { get; set; }
        public int DepartureDays { get; set; }
        public int ActiveDays { get; set; }
        /// <summary>
        /// This flag takes no part in Equals or GetHashCode, so two restrictions that differ only
        /// here count as equal.
        /// </summary>
        public bool OnlyUseMinstayForArrivalDay { get; set; }

        /// <summary>
        /// A non-RestrictionBase argument or null becomes null through the as cast and compares
        /// unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as RestrictionBase);
        }

        /// <summary>
        /// Compares every field except OnlyUseMinstayForArrivalDay, with DateTime compared to the
        /// tick.
        /// </summary>
        public bool Equals(RestrictionBase other)
        {
            return other != null &&
                   RoomId == other.RoomId &&
                   RatePlanCode == other.RatePlanCode &&
                   Start == other.Start &&
                   End == other.End &&
                   Closed == other.Closed &&
                   MinLenghtOfStayMa == other.MinLenghtOfStayMa &&
                   MinLenghtOfStayDi == other.MinLenghtOfStayDi &&
                   MinLenghtOfStayWo == other.MinLenghtOfStayWo &&
                   MinLenghtOfStayDo == other.MinLenghtOfStayDo &&
                   MinLenghtOfStayVr == other.MinLenghtOfStayVr &&
                   MinLenghtOfStayZa == other.MinLenghtOfStayZa &&
                   MinLenghtOfStayZo == other.MinLenghtOfStayZo &&
                   MaxLenghtOfStayMa == other.MaxLenghtOfStayMa &&
                   MaxLenghtOfStayDi == other.MaxLenghtOfStayDi &&
                   MaxLenghtOfStayWo == other.MaxLenghtOfStayWo &&
                   MaxLenghtOfStayDo == other.MaxLenghtOfStayDo &&
                   MaxLenghtOfStayVr == other.MaxLenghtOfStayVr &&
                   MaxLenghtOfStayZa == other.MaxLenghtOfStayZa &&
                   MaxLenghtOfStayZo == other.MaxLenghtOfStayZo &&
                   ArrivalDays == other.ArrivalDays &&
                   DepartureDays == other.DepartureDays &&
                   ActiveDays == other.ActiveDays;
        }

        /// <summary>
        /// Hashes the same fields that Equals compares, seeded and folded the same way as the rate
        /// hash.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = 420815641;
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(RoomId);
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(RatePlanCode);
            // Dates are hashed by their yyyy-MM-dd text alone. Two starts on the same day at
            // different times share a hash, while Equals still tells them apart, so equal objects
            // keep equal hashes.
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(Start.ToString("yyyy-MM-dd"));
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(End.ToString("yyyy-MM-dd"));
            // Value-typed fields use their own GetHashCode; a bool hashes to 1 or 0, and an int
            // hashes to its own value.
            hashCode = hashCode * -1521134295 + Closed.GetHashCode();
            hashCode = hashCode * -1521134295 + MinLenghtOfStayMa.GetHashCode();
            hashCode = hashCode * -1521134295 + MinLenghtOfStayDi.GetHashCode();
            hashCode = hashCode * -1521134295 + MinLenghtOfStayWo.GetHashCode();
            hashCode = hashCode * -1521134295 + MinLenghtOfStayDo.GetHashCode();
            hashCode = hashCode * -1521134295 + MinLenghtOfStayVr.GetHashCode();
            hashCode = hashCode * -1521134295 + MinLenghtOfStayZa.GetHashCode();
            hashCode = hashCode * -1521134295 + MinLenghtOfStayZo.GetHashCode();
            // A null maximum hashes to 0, the same as a maximum of 0. Such a pair shares a hash,
            // but Equals still separates them.
            hashCode = hashCode * -1521134295 + EqualityComparer<int?>.Default.GetHashCode(MaxLenghtOfStayMa);
            hashCode = hashCode * -1521134295 + EqualityComparer<int?>.Default.GetHashCode(MaxLenghtOfStayDi);
            hashCode = hashCode * -1521134295 + EqualityComparer<int?>.Default.GetHashCode(MaxLenghtOfStayWo);
            hashCode = hashCode * -1521134295 + EqualityComparer<int?>.Default.GetHashCode(MaxLenghtOfStayDo);
            hashCode = hashCode * -1521134295 + EqualityComparer<int?>.Default.GetHashCode(MaxLenghtOfStayVr);
            hashCode = hashCode * -1521134295 + EqualityComparer<int?>.Default.GetHashCode(MaxLenghtOfStayZa);
            hashCode = hashCode * -1521134295 + EqualityComparer<int?>.Default.GetHashCode(MaxLenghtOfStayZo);
            hashCode = hashCode * -1521134295 + ArrivalDays.GetHashCode();
            hashCode = hashCode * -1521134295 + DepartureDays.GetHashCode();
            hashCode = hashCode * -1521134295 + ActiveDays.GetHashCode();
            return hashCode;
        }
    }
}
