/*
 * Looks up a List<Accommodatie> by one AtlCode string; the code is null until assigned.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAccommodationsForAtlCode : IRespondWith<List<Accommodatie>>
    {
        public string AtlCode { get; set; }
    }
}
