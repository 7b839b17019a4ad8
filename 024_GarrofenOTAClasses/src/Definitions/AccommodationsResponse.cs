/*
 * Reply for accommodation posts; it adds nothing to BaseResponse's success flag and error text.
 */
namespace Garrofen.OTA.Classes.Definitions {
    using System.Runtime.Serialization;
    
    
    [DataContract()]
    public class AccommodationsResponse : Garrofen.OTA.Classes.Definitions.BaseResponse {
    }
}
