/*
 * Fetches a Database by username and id, either asynchronously or blocking.
 */
using System.Threading.Tasks;

namespace Garrofen.Gateways.Interfaces.GarrofenServices
{
    public interface IGarrofenServicesGateway
    {
        Task<Database> GetDatabaseAsync(string username, int databaseId);
        Database GetDatabase(string username, int databaseId);
    }
}
