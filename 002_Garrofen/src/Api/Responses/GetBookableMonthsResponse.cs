/*
 * Serializable reply listing the bookable months as DateTime values.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetBookableMonthsResponse
  {
    [DataMember]
    public List<System.DateTime> Result { get; set; }
  }
}
