/*
 * Asks for one Land by the integer Country, which is 0 when unset.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class FetchCountryByIdRequest : IRespondWith<Land>
    {
        public int Country { get; set; }
    }
}
