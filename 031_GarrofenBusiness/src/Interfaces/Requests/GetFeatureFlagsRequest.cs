/*
 * Identifies a database by DatabaseName and a nullable DatabaseId, with IEnumerable<string> as
 * result type.
 */
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetFeatureFlagsRequest : IRespondWith<IEnumerable<string>>
    {
        public string DatabaseName { get; set; }

        public int? DatabaseId { get; set; }
    }
}
