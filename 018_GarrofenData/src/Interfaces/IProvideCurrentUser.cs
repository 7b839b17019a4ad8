
/*
 * Read-only name of the current user for code that needs it.
 */
namespace Garrofen.Data.Interfaces
{
    public interface IProvideCurrentUser
    {
        string CurrentUsername { get; }
    }
}
