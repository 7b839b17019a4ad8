namespace Garrofen.Events
{
    /// <summary>
    /// The event type names the sync-completed events are published under (GarrofenEvent.EventType).
    /// </summary>
    public static class EventType
    {
        public const string AvailabilitySyncCompleted = "AvailabilitySyncCompleted";
        public const string PriceSyncCompleted = "PriceSyncCompleted";
        public const string PromotionSyncCompleted = "PromotionSyncCompleted";
    }
}
