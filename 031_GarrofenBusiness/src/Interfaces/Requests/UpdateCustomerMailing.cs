/*
 * Pairs an Email with a CanMail flag; the result type is bool.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class UpdateCustomerMailing : IRespondWith<bool>
    {
        public string Email { get; set; }

        public bool CanMail { get; set; }
    }
}
