/*
 * Passes a postcode and house number as strings, with PostcodeArea from PostcodeAPI.Model as
 * result type.
 */
using Garrofen.Messaging.Interfaces;
using PostcodeAPI.Model;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAdresByPostcodeRequest : IRespondWith<PostcodeArea>
    {
        public string Postcode { get; set; }

        public string HouseNumber { get; set; }
    }
}
