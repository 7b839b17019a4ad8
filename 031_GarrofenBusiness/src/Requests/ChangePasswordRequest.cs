/*
 * Carries the original password, the new one twice and an email, and is answered with
 * ChangePasswordResult. This class does not compare the two new values.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ChangePasswordRequest : IRespondWith<ChangePasswordResult>
    {
        public string OriginalPassword { get; set; }
        public string NewPassword { get; set; }
        public string Email { get; set; }
        public string NewPasswordConfirm { get; set; }
        public bool fromAuth0 { get; set; }
    }
}
