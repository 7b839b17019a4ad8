/*
 * Queue purposes a provider resolves, each with an explicit number; Invalid is zero, the default
 * value. Some queues have a Poison counterpart.
 */
namespace Garrofen.Gateways.Interfaces.StorageQueue
{
    public enum StorageQueueGatewayType
    {
        Invalid = 0,
        ChannelManager = 1,
        NewReservations = 2,
        ModifiedReservations = 3,
        ChannelManagerPoison = 4,
        DocumentsGenerate = 5,
        DocumentsGeneratePoison = 6,
        ChannelManagerBatch = 7,
        ChannelManagerPlatform = 8,
        ProcessDatabaseJob = 9,
        ProcessImages = 10
    }
}
