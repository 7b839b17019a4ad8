/*
 * Names a Database and declares a List<BoundLock> from Garrofen.Dto as the result type.
 */
using System.Collections.Generic;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetTapKeyLocsForAccountRequest : IRespondWith<List<BoundLock>>
    {
        public string Database { get; set; }
    }
}
