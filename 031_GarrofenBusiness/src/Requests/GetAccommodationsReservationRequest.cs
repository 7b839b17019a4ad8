/*
 * Request typed to a List of Accommodatie for an array of ids, with a nullable IsObject filter and
 * a NewPricing flag set in the constructor; all three stay settable.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetAccommodationsReservationRequest : IRespondWith<List<Accommodatie>>
    {
        public GetAccommodationsReservationRequest(int[] ids, bool? isObject, bool newPricing)
        {
            Ids = ids;
            IsObject = isObject;
            NewPricing = newPricing;
        }

        public int[] Ids { get; set; }
        public bool? IsObject { get; set; }
        public bool NewPricing { get; set; }
    }
}
