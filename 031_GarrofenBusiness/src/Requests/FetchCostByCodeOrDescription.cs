/*
 * Request typed to one ExtraKosten, carrying a description, a channel-code flag and optional
 * accommodation and rateplan ids.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class FetchCostByCodeOrDescription : IRespondWith<ExtraKosten>
    {
        public bool UseChannelCode { get; set; }
        public string Description { get; set; }
        public int? AccommodationId { get; set; }
        public int? RateplanId { get; set; }
    }
}
