/*
 * Request with no fields, typed to an IEnumerable of ExtraKosten.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetAllStandardCostsRequest : IRespondWith<IEnumerable<ExtraKosten>>
    {

    }
}
