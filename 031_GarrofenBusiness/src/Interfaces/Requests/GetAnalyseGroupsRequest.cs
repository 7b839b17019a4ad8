/*
 * Has no properties; it only declares IEnumerable<AnalyseGroup> as its result type.
 */
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAnalyseGroupsRequest : IRespondWith<IEnumerable<AnalyseGroup>>
    {
    }
}
