/*
 * Carries an Email, a Ticket string and a GarrofenUser name, with a bool result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class SendPasswordChange : IRespondWith<bool>
    {
        public string Email { get; set; }

        public string Ticket { get; set; }
        public string GarrofenUser { get; set; }
    }
}
