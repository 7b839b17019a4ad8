using System.Collections.Generic;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{

	/// <summary>
	/// Represent a object from GetFree().
	/// </summary>
	[DataContract]
	public class FreeObject : IEquatable<FreeObject>
	{
		
		public FreeObject()
		{
			// The list starts empty rather than null, so callers can add per-day costs without a
			// null check; a deserialized instance may still carry null if the payload sends it.
			CostsSpecification = new List<CostSpecification>();
		}

		[DataMember]
		public int ObjectId { get; set; }

		/// <summary>
		/// grouptype (A or B) Used in hotels, when booking 1 room group is used. 
		/// </summary>
		[DataMember]
		public int? GroupId { get; set; }

		[DataMember]
		public decimal Price { get; set; }
		[DataMember]
		public decimal PriceBeforeDiscount { get; set; }

		[DataMember]
		public int? ActionId { get; set; }
		[DataMember]
		public List<int> ActionIds { get; set; }

        /// <summary>
        /// Holds only what was last assigned to Total; the Total getter never reads it, but Equals
        /// and GetHashCode do compare and hash it.
        /// </summary>
        private decimal _Total;

        /// <summary>
        /// Price + ExtraCosts 
        /// </summary>
        [DataMember]
		public decimal Total {
            set { _Total = value; }
            get
            {
                return Price + ExtraCosts;
            }
		}

		[DataMember]
		public decimal ExtraCosts { get; set; }

		[DataMember]
		public int? ParkID { get; set; }

		[DataMember]
		public DateTime Arrival { get; set; }
		[DataMember]
		public DateTime Departure { get; set; }

		/// <summary>
		/// Contains prices per day.
		/// </summary>
		[DataMember]
		public List<CostSpecification> CostsSpecification { get; set; }

		/// <summary>
		/// amount objects (camping) available. 
		/// </summary>
		[DataMember]
		public int AmountAvailable { get; set; }
		
		/// <summary>
		/// amount objects (camping) available. used internal by Garrofen.
		/// </summary>
		public int AmountAvailableInternal { get; set; }

		/// <summary>
		/// Identifier of arrangement
		/// </summary>
		[DataMember]
		public int? ArrangementId { get; set; }

		[DataMember]
		public int? RateplanId { get; set; }
		[DataMember]
		public string ParkApiKey { get; set; }

		/// <summary>
		/// Internal field, will be null from the api. 
		/// </summary>
		[DataMember]
		public string ParkLogo { get; set; }
		
		#region Comparison functions

		public override bool Equals(object obj)
		{
			// Any non-FreeObject argument falls back to reference equality.
			if (obj is FreeObject) { return Equals((FreeObject)obj); }
			return base.Equals(obj);
		}

		public static bool operator ==(FreeObject first, FreeObject second)
		{
			// Order of params is important: if first param is null then Equals(second) would try to call a method on a null instance
			if (((object)first) == null) { return ((object)second) == null; }
			// first is known non-null here, so calling Equals on it cannot throw; a null second
			// makes it return false.
			return first.Equals(second);
		}

		public static bool operator !=(FreeObject first, FreeObject second)
		{
			// Defined through == so both operators always agree, including when either side is
			// null.
			return !(first == second);
		}

		/// <summary>
		/// Comparison is done by: ObjectId, Price, PriceBeforeDiscount, Total, Arrival, Departure. <see cref="IEquatable{T}"/>
		/// </summary>
		/// <param name="other"></param>
		/// <returns></returns>
		public bool Equals(FreeObject other)
		{
			//null check
			if ((object)other == null) return false;
			if (ReferenceEquals(this, other)) { return true; }
			// Both the stored _Total and the computed Total are compared, so two objects with
			// equal prices but different assigned Total values are unequal. GroupId, ParkID,
			// ExtraCosts on its own and the cost list are not part of equality.
			if (_Total.Equals(other._Total))
			    if(ObjectId.Equals(other.ObjectId))
			        if(Price.Equals(other.Price))
			            if(PriceBeforeDiscount.Equals(other.PriceBeforeDiscount))
			                if(Total.Equals(other.Total))
					            if(Arrival.Equals(other.Arrival))
			                        if(Departure.Equals(other.Departure))
							            return true;

			return false;
		}

		/// <summary>
		/// Hashcode computed over ObjectId, Price, PriceBeforeDiscount, Total, Arrival, Departure. <see cref="IEquatable{T}"/>
		/// </summary>
		/// <returns></returns>
		public override int GetHashCode()
		{
			// The multiply can wrap past int range; unchecked keeps that wrap silent even when the
			// project has overflow checking on.
			unchecked //prevents overflow exceptions on multiplying
			{
				// Fields are folded in the same order and set as Equals compares them, so equal
				// objects always get equal hashes.
				int hash = 47;
				hash = hash * 53 ^ _Total.GetHashCode();
				hash = hash * 53 ^ ObjectId.GetHashCode();
				hash = hash * 53 ^ Price.GetHashCode();
				hash = hash * 53 ^ PriceBeforeDiscount.GetHashCode();
				hash = hash * 53 ^ Total.GetHashCode();
				hash = hash * 53 ^ Arrival.GetHashCode();
				hash = hash * 53 ^ Departure.GetHashCode();
				return hash;
			}
		}

		#endregion
	}
}
