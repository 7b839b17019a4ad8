/*
 * Outcomes of a password reset; None is 0 and the default, Success is 1.
 */
namespace Garrofen.Business.Requests;

public enum ResetPasswordResult
{
    None,
    Success,
    EmailAdressUnknown,
}
