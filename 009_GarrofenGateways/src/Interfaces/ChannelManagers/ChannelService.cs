/*
 * An extra on a reservation or room, priced by Price under PricingType; the nullable counts hold
 * the quantities a pricing type may need.
 */
namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public class ChannelService
    {
        public string Identifier { get; set; }
        public string Description { get; set; }
        public int? GuestCount { get; set; }
        public decimal? Price { get; set; }
        public ChannelPricingType PricingType { get; set; }
        public int? Nights { get; set; }
        public bool IsInclusive { get; set; }
        public int? Amount { get; set; }
        public int? Pets { get; set; }
    }
}
