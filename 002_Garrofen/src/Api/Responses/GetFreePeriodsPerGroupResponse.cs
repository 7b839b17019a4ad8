/*
 * Serializable reply holding a list of FreePeriodForGroup entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetFreePeriodsPerGroupResponse
  {
    [DataMember]
    public List<FreePeriodForGroup> Result { get; set; }
  }
}
