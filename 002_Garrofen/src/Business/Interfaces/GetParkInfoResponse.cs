/*
 * Returns a list of ParkInfo objects as Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class GetParkInfoResponse
	{
		[DataMember]
		public List<ParkInfo> Result { get; set; }
	}
}
