/*
 * Response and description types that add no members, so their contracts consist only of what they
 * inherit from their base classes.
 */
using System.Runtime.Serialization;
using Garrofen.Messaging;

namespace Garrofen.OTA.Classes.Definitions
{
    #region Request
    #endregion Request


    #region Response

    [DataContract]
    public class RateplanDescription : ItemDescription
    {
    }


    [DataContract]
    public class RateplansResponse : BaseResponse
    {
    }


    [DataContract]
    public class PricesResponse : BaseResponse
    {
    }


    #endregion Response
}
