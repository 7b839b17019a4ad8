/*
 * Gives the queue gateway for a StorageQueueGatewayType.
 */
namespace Garrofen.Gateways.Interfaces.StorageQueue
{
    public interface IStorageQueueGatewayProvider
    {
        IStorageQueueGateway GetQueue(StorageQueueGatewayType type);
    }
}
