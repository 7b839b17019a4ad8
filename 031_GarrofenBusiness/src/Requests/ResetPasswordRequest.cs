/*
 * Carries one email and is answered with ResetPasswordResult.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ResetPasswordRequest : IRespondWith<ResetPasswordResult>
    {
        public string Email { get; set; }
    }
}
