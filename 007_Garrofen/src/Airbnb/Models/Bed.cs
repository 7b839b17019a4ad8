/*
 * A bed type and count whose hash code is computed from both values together through a value
 * tuple.
 */
namespace Garrofen.Airbnb.Models
{
    public class Bed
    {
        public override int GetHashCode()
        {
            return (this.type, this.quantity).GetHashCode();
        }

        public string type { get; set; }
        public int quantity { get; set; }
    }
}
