/*
 * Passes one TimeStamp, DateTime.MinValue if unset, and declares DeltaUpdateResult as the result
 * type.
 */
using System;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetDeltaUpdatesRequest : IRespondWith<DeltaUpdateResult>
    {
        public DateTime TimeStamp { get; set; }
    }
}
