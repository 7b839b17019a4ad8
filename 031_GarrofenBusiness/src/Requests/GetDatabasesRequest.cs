/*
 * Asks for a list of DatabaseDto for one user name.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetDatabasesRequest : IRespondWith<List<DatabaseDto>>
    {
        public string UserName { get; set; }
    }
}
