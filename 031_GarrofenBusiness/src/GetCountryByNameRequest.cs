/*
 * Asks for one Land by CountryName, a settable counterpart to FetchCountryByNameRequest.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class GetCountryByNameRequest : IRespondWith<Land>
    {
        public string CountryName { get; set; }
    }
}
