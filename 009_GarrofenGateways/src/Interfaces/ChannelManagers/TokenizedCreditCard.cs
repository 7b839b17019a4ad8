/*
 * A card as the channel hands it over: a Token with its validity end and transaction id in place
 * of a card number, shown only masked, plus expiry. Success and ErrMessage give the tokenization
 * outcome.
 */
using System;

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public class TokenizedCreditCard
    {
        public string Token { get; set; }
        public DateTimeOffset TokenValidUntil { get; set; }
        public string TokenizationTransactionId { get; set; }
        public string MaskedPan { get; set; }
        public string ExpiryMonth { get; set; }
        public string ExpiryYear { get; set; }
        public bool Success { get; set; }
        public string ErrMessage { get; set; }
        public string CardholderName { get; set; }
        public decimal? Balance { get; set; }
        public bool IsBusinessToBusiness { get; set; }
    }
}
