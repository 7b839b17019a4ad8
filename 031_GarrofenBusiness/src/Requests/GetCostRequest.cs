/*
 * Request typed to one ExtraKosten, selected by an integer Id.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetCostRequest : IRespondWith<ExtraKosten>
    {
        public int Id { get; set; }
    }
}
