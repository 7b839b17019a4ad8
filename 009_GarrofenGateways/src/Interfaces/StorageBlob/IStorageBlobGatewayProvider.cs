/*
 * Gives the blob gateway for a StorageBlobGatewayType.
 */
namespace Garrofen.Gateways.Interfaces.StorageBlob
{
    public interface IStorageBlobGatewayProvider
    {
        IStorageBlobGateway GetBlobGateway(StorageBlobGatewayType type);
    }
}
