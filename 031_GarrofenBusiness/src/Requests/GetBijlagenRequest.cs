/*
 * Request typed to a List of Bijlage, selected by a BusinessType and an integer id.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{

    public class GetBijlagenRequest : IRespondWith<List<Bijlage>>

    {
        public BusinessType BusinessType { get; set; }
        public int Id { get; set; }
    }
}
