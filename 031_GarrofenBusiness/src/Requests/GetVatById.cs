/*
 * Query answered with a single BtwPercentage, carrying one int Id that defaults to 0.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetVatById : IRespondWith<BtwPercentage>
    {
        public int Id { get; set; }

        public GetVatById()
        {
        }
    }
}
