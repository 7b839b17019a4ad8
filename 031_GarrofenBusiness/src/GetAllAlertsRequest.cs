/*
 * Empty request answered with a sequence of Alert; it has no filter fields.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes.Definitions;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class GetAllAlertsRequest : IRespondWith<IEnumerable<Alert>>
    {
    }
}
