/*
 * Cancellation policy kinds: none, three non-refundable variants, free cancellation with a day
 * count, and plain FreeCancellation.
 */
namespace Garrofen.Data.Models
{
    public enum PolicyType
    {
        None,
        NonRefundableFully,
        NonRefundableFirstNight,
        NonRefundable50Percent,
        FreeCancellation1Day,
        FreeCancellation2Day,
        FreeCancellation7Day,
        FreeCancellation14Day,
        FreeCancellation30Day,
        FreeCancellation60_90Day,
        FreeCancellation
    }
}
