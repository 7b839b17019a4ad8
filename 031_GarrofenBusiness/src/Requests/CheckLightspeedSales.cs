/*
 * An IRequest message that carries a list of Sale objects.
 */
using System.Collections.Generic;
using Garrofen.Lightspeed;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CheckLightspeedSales : IRequest
    {
        public List<Sale> Sales { get; set; }
    }
}
