/*
 * Outcomes of a password change; None is the zero default, Success is 5.
 */
namespace Garrofen.Business.Requests;

public enum ChangePasswordResult
{
    None,
    OriginalPasswordWrong,
    ConformationPasswordWrong,
    NewPasswordTooShort,
    UnkownError,
    Success
}
