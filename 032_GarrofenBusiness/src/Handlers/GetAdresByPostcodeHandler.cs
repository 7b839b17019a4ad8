/*
 * Resolves a postcode, optionally with a house number, to a PostcodeArea through
 * PostcodeApiClient. It returns null when no address matches or when any call throws.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;
using PostcodeAPI;
using PostcodeAPI.Model;

namespace Garrofen.Business.Handlers
{
    public class GetAdresByPostcodeHandler : IHandle<GetAdresByPostcodeRequest, PostcodeArea>
    {
        private const string ApiKey = "YOUR_POSTCODEAPI_KEY";

        public PostcodeArea Handle(GetAdresByPostcodeRequest message)
        {
            var client = new PostcodeApiClient(ApiKey);
            try
            {
                // Without a house number, the postcode-only lookup result is returned as is.
                if (message.HouseNumber == null)
                {
                    return client.GetPostcode(message.Postcode);
                }
            
                // A house number such as "12a" fails int.TryParse and falls back to the
                // postcode-only lookup, so the suffix is ignored. A value such as "12" queries
                // that specific address.
                bool intParseSuccessful = int.TryParse(message.HouseNumber,out var HouseNumberInt);
            
                if (intParseSuccessful)
                {
                    var postcodes = client.GetAddress(message.Postcode,HouseNumberInt);

                    if (postcodes?.Embedded?.Addresses?.Count() > 0)
                    {
                        // Only the first matching address is used, which gives a PostcodeArea with
                        // its city and a single street. No match returns null.
                        var one = postcodes.Embedded.Addresses.First();
                        return new PostcodeArea
                        {
                            City = one.City,
                            Streets = new List<string>() {one.Street},
                        };
                    }
                    else
                    {
                        return null;
                    }
                }
                else
                {
                    var postcodes = client.GetPostcode(message.Postcode);
                    return postcodes;
                }
            }
            catch (Exception e)
            {
                return null;
            }            
        }
    }
}
