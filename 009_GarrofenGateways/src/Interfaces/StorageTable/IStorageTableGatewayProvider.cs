/*
 * Gives the table gateway for a StorageTableGatewayType.
 */
namespace Garrofen.Gateways.Interfaces.StorageTable
{
    public interface IStorageTableGatewayProvider
    {
        IStorageTableGateway GetGateway(StorageTableGatewayType type);
    }
}
