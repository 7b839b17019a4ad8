/*
 * Payment result; Pending is nullable, so it can be null apart from true or false.
 */
namespace Garrofen.Business.Interfaces.Models
{
    public class PaymentStatus
    {
        public string PaymentId { get; set; }
        public bool Success { get; set; }
        public bool? Pending { get; set; }
    }
}
