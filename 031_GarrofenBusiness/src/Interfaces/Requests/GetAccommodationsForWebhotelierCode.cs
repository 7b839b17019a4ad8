/*
 * Looks up a List<Accommodatie> by one Code string, which is null until assigned.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAccommodationsForWebhotelierCode : IRespondWith<List<Accommodatie>>
    {
        public string Code { get; set; }
    }
}
