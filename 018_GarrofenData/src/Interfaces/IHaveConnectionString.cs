
/*
 * Carries a settable connection string together with its Server and Database.
 */
namespace Garrofen.Data.Interfaces
{
    public interface IHaveConnectionString
    {
        string ConnectionString { get; set; }
        string Server { get; set; }
        string Database { get; set; }
    }
}
