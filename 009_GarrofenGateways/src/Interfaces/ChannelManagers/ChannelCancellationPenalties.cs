/*
 * One cancellation penalty window, From to Until; IsAmountPercentage decides whether Amount is a
 * percentage.
 */
using System;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public class ChannelCancellationPenalties
    {
        public DateTime? From { get; set; }
        public DateTime? Until { get; set; }
        public decimal? Amount { get; set; }
        public bool IsAmountPercentage { get; set; }
        public string PolicyCode { get; set; }
    }
}
