/*
 * Request typed to a List of Bijlage, carrying an OpenId, an id, and Page and Count values.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetBijlagenForOwnerRequest : IRespondWith<List<Bijlage>>

    {
        public string OpenId { get; set; }
        public int Page { get; set; }
        public int Count { get; set; }
        public int Id { get; set; }
    }
}
