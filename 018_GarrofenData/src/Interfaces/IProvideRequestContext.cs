
/*
 * Same GetContextValue lookup as IProvideHttpContextEntry, but without the session lookup.
 */
namespace Garrofen.Data.Interfaces
{
    public interface IProvideRequestContext
    {
        string GetContextValue(string key);
    }
}
