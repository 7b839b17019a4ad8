/*
 * A group of children of one age: Count children aged Age.
 */
namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public class ChannelChild
    {
        public int Count { get; set; }
        public int Age { get; set; }
    }
}
