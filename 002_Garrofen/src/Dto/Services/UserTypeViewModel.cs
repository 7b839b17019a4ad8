/*
 * Role of a user: admin, owner or regular user; None is 0.
 */
namespace Garrofen.Dto.Services
{
    public enum UserTypeViewModel
    {
        None = 0,
        Admin = 1,
        Owner = 2,
        User = 3
    }
}
