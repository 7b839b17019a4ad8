/*
 * Returns a list of RevenuePerDay records as its only data member, Result.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class GetRevenuePerDayResponse
	{
		[DataMember]
		public List<RevenuePerDay> Result { get; set; }
	}
}
