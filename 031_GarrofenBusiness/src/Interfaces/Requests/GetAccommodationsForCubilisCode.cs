/*
 * Looks up a List<Accommodatie> by one CubilisCode string, which stays null if never set.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAccommodationsForCubilisCode : IRespondWith<List<Accommodatie>>
    {
        public string CubilisCode { get; set; }
    }
}
