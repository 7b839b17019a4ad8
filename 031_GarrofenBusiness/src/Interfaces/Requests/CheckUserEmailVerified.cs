/*
 * Carries an OpenId, Email, RedirectUrl, GarrofenUser and a ForceResendMail flag, under a bool
 * result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class CheckUserEmailVerified : IRespondWith<bool>
    {
        public bool ForceResendMail { get; set; }
        public string OpenId { get; set; }
        public string Email { get; set; }
        public string RedirectUrl { get; set; }
        public string GarrofenUser { get; set; }
    }
}
