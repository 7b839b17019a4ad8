/*
 * Carries one VerificationCode string; the declared result type is bool.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class VerifyUser : IRespondWith<bool>
    {
        public string VerificationCode { get; set; }
    }
}
