/*
 * Asks for the List<Accommodatie> tied to one int GroupId, which is 0 unless set.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAccommodationsByGroupId : IRespondWith<List<Accommodatie>>
    {
        public int GroupId { get; set; }
    }
}
