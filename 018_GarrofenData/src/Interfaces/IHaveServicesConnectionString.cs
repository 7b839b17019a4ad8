
/*
 * Read-only connection string: implementers fix it, and callers cannot change it.
 */
namespace Garrofen.Data.Interfaces
{
    public interface IHaveServicesConnectionString
    {
        string ConnectionString { get; }
    }
}
