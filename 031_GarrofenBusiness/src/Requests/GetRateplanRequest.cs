/*
 * Request typed to one Rateplan, selected by an integer Id.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetRateplanRequest : IRespondWith<Rateplan>
    {
        public int Id { get; set; }
    }
}
