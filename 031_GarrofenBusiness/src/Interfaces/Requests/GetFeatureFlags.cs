/*
 * Names one Database and declares List<string> as the result type.
 */
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetFeatureFlags : IRespondWith<List<string>>
    {
        public string Database { get; set; }
    }
}
