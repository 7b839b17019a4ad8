/*
 * Declares ParkSettingsResponse, a BaseResponse data contract that adds no members.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System.Runtime.Serialization;
    using Messaging;
    
    [DataContract]
    public class ParkSettingsResponse : BaseResponse
    {        
    }
}
