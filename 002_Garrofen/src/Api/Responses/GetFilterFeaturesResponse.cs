using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
  /// <summary>
  /// Feature groups for for online filtering
  /// </summary>
  [DataContract]
  public class GetFilterFeaturesResponse : GetFeaturesResponse
  {
  }
}
