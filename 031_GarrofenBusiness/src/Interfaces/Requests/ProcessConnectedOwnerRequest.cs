/*
 * Pairs OwnerId with ConnectedOwnerId and a ProcessConnectedOwnerAction value, declaring
 * List<KlantView> as result type.
 */
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;

namespace Garrofen.Business.Interfaces.Requests
{
    public class ProcessConnectedOwnerRequest : IRespondWith<List<KlantView>>
    {
        public int OwnerId { get; set; }
        public int ConnectedOwnerId { get; set; }
        public ProcessConnectedOwnerAction ProcessConnectedOwnerAction { get; set; }
    }
}
