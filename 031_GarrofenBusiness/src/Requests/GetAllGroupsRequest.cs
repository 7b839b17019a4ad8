/*
 * Request typed to a List of ReserveringGroep, with an optional group id, an online-only flag and
 * a platform key.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetAllGroupsRequest : IRespondWith<List<ReserveringGroep>>
    {
        public int? GroupId { get; set; }
        public bool GetOnlineOnly { get; set; }
        public string Platformkey { get; set; }
    }
}
