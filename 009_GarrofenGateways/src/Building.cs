/*
 * Per-building outcome: an id, a completion flag and a message.
 */
namespace Garrofen.Gateways
{
    public class Building
    {
        public string Building_id { get; set; }
        public bool TaskCompleted { get; set; }
        public string Message { get; set; }
    }
}
