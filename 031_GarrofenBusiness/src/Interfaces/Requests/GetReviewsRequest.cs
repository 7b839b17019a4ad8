/*
 * Asks for a List<Review> by a nullable ObjectID, null when not set.
 */
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetReviewsRequest : IRespondWith<List<Review>>
    {
        public int? ObjectID { get; set; }
    }
}
