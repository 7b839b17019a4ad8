/*
 * One entry in ChannelRoom.Rates: a Total from Start under a rate plan.
 */
using System;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public class ChannelRate
    {
        public DateTime Start { get; set; }
        public decimal Total { get; set; }
        public string RatePlanCode { get; set; }
    }
}
