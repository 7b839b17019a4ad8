/*
 * Request typed to a PaymentResultCCVTerminal result, carrying a Betaalwijze number, payment and
 * redirect ids, a reservation guid and a webhook flag.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CCVTerminalRequest : IRespondWith<PaymentResultCCVTerminal>
    {
        public int Betaalwijze { get; set; }
        public string Id { get; set; }
        public string RedirectId { get; set; }
        public string ResGuid { get; set; }
        public bool IsWebhook { get; set; }
    }
}
