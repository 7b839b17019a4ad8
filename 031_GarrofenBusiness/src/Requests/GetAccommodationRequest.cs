/*
 * Request typed to one Accommodatie, chosen by id, with a nullable IsObject filter and a
 * NewPricing flag, all set through the constructor.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetAccommodationRequest : IRespondWith<Accommodatie>
    {
        public GetAccommodationRequest(int id, bool? isObject, bool newPricing)
        {
            Id = id;
            IsObject = isObject;
            NewPricing = newPricing;
        }

        public int Id { get; set; }
        public bool? IsObject { get; set; }
        public bool NewPricing { get; set; }
    }
}
