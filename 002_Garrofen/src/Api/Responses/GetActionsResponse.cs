using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  /// <summary>
  /// List of actions from Garrofen.Dto.
  /// </summary>
  [DataContract]
  public class GetActionsResponse
  {
    /// <summary>
    /// Not initialised here, so it may be null.
    /// </summary>
    [DataMember]
    public List<Action> Result { get; set; }
  }
}
