/*
 * Holds a room, a rate plan code and a price correction, which is either absolute or a percentage.
 */
namespace Garrofen.Shared
{
    public class RateInfo
    {
        public string RoomId { get; set; }
        public string RatePlanCode { get; set; }
        public decimal PriceCorrection { get; set; }
        public bool PriceCorrectionIsPercentage { get; set; }
    }
}
