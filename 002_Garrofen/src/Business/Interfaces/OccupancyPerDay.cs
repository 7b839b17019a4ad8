/*
 * One occupancy record for a single Date of a stay on one object. It marks arrival and departure
 * days, owner use and blocking by a linked object, and carries guest counts by age group and the
 * reservation status.
 */
using Garrofen.Data.Models;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class OccupancyPerDay
	{
		/// <summary>
		/// Nullable, so a record can exist without a reservation number.
		/// </summary>
		[DataMember]
		public int? Resnr { get; set; }

		[DataMember]
		public DateTime? BookDate { get; set; }

		[DataMember]
		public DateTime Date { get; set; }

		[DataMember]
		public bool IsArrival { get; set; }

		[DataMember]
		public bool IsDeparture { get; set; }

		[DataMember]
		public string GuestCountryCode { get; set; }

		[DataMember]
		public int ObjectId { get; set; }

		[DataMember]
		public bool IsOwner { get; set; }

		[DataMember]
		public bool IsBlockedByLinkedObject { get; set; }

		[DataMember]
		public int? Senior { get; set; }

		/// <summary>
		/// Adult is a plain int, while Senior, Child and Baby are nullable and may be absent.
		/// </summary>
		[DataMember]
		public int Adult { get; set; }

		[DataMember]
		public int? Child { get; set; }

		[DataMember]
		public int? Baby { get; set; }

		[DataMember]
		public ReservationStatus Status { get; set; }

		[DataMember]
		public int RowID { get; set; }
	}
}
