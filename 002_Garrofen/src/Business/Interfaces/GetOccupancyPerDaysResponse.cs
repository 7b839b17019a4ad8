/*
 * Returns a list of OccupancyPerDay records as its only data member, Result.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class GetOccupancyPerDaysResponse
	{
		[DataMember]
		public List<OccupancyPerDay> Result { get; set; }
	}
}
