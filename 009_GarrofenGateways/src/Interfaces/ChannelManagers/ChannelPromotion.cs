/*
 * Name and description of the promotion on a ChannelRoom.
 */
namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public class ChannelPromotion
    {
        public string Name { get; set; }
        public string Description { get; set; }
    }
}
