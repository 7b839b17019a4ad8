/*
 * One revenue record for a Date, optionally linked to a reservation, a cost and an object. It
 * holds revenue including VAT, revenue before owner discount, the VAT amount and the reservation
 * status.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class RevenuePerDay
	{
		[DataMember]
		public int? Resnr { get; set; }

		[DataMember]
		public DateTime? BookDate { get; set; }

		[DataMember]
		public DateTime Date { get; set; }

		[DataMember]
		public bool IsArrival { get; set; }

		[DataMember]
		public int? CostId { get; set; }

		/// <summary>
		/// Nullable, so revenue need not belong to an object.
		/// </summary>
		[DataMember]
		public int? ObjectId { get; set; }

		[DataMember]
		public bool IsOwner { get; set; }

		[DataMember]
		public ReservationStatus Status { get; set; }

		[DataMember]
		public decimal RevenueInclVat { get; set; }

		[DataMember]
		public decimal RevenueBeforeOwnerDiscount { get; set; }

		[DataMember]
		public decimal Vat { get; set; }

		/// <summary>
		/// Typed as object, so its serialized form follows whatever value is assigned at runtime.
		/// </summary>
		[DataMember]
		public object TouroperatorId { get; set; }
	}
}
