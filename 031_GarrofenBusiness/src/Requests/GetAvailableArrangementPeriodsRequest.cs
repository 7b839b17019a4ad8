/*
 * Request with no fields, typed to a List of ArrangementMonth.
 */
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetAvailableArrangementPeriodsRequest : IRespondWith<List<ArrangementMonth>>
    {
    }
}
