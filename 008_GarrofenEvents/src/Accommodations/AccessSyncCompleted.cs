/*
 * Defines four accommodation sync-result events, each a GarrofenEvent whose constructor is
 * private, so instances come only from static factories. Each factory packs its arguments into a
 * string-to-string dictionary keyed by CustomPropertyNames. It passes that dictionary to the base
 * constructor, along with a fixed subject from GarrofenSubjects and an event type string. Numbers
 * and flags are stored as text, so readers must parse them back. A publisher later stamps the
 * server and database on the event and turns it into an Event Grid event.
 */
using System.Collections.Generic;

namespace Garrofen.Events.Accommodations
{
    public class AccessSyncCompleted : GarrofenEvent
    {
        /// <summary>
        /// Equals the event type literal that the private constructor passes to the base, so
        /// consumers can compare against this constant; keep the two equal if either changes.
        /// </summary>
        public const string EVENT_TYPE = "AccessSyncCompleted";

        /// <summary>
        /// The success event for access sync carries a status value, which the failure case does
        /// not. isSuccess is stored as bool.ToString(), which gives "True".
        /// </summary>
        public static AccessSyncCompleted CreateSucceeded(int objectId, string connectionName, string message, string status)
        {
            return new AccessSyncCompleted(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId.ToString() },
                { CustomPropertyNames.ConnectionName, connectionName },
                { CustomPropertyNames.Message, message },
                { CustomPropertyNames.IsSuccess, true.ToString() },
                { CustomPropertyNames.Status, status },
            });
        }

        /// <summary>
        /// In the failure event isSuccess becomes "False" and no status key is written, so readers
        /// must not expect one. A null message is kept as a null value, since the dictionary
        /// accepts null values.
        /// </summary>
        public static AccessSyncCompleted CreateFailed(int objectId, string connectionName, string message)
        {
            return new AccessSyncCompleted(
                new Dictionary<string, string>
                {
                    { CustomPropertyNames.ObjectId, objectId.ToString() },
                    { CustomPropertyNames.ConnectionName, connectionName },
                    { CustomPropertyNames.IsSuccess, false.ToString() },
                    { CustomPropertyNames.Message, message },
                });
        }

        /// <summary>
        /// Private, so the factories are the only way to build the event, and each outcome keeps a
        /// consistent set of properties.
        /// </summary>
        private AccessSyncCompleted(IDictionary<string, string> data)
            : base(SUBJECT, "AccessSyncCompleted", data)
        {
        }

        /// <summary>
        /// Read by the constructor; as a static initializer it is set before that first read,
        /// giving "/accommodations/access".
        /// </summary>
        private static string SUBJECT = GarrofenSubjects.AccommodationAccess;
    }

    public class AvailabilitySyncCompleted : GarrofenEvent
    {
        public const string EVENT_TYPE = "AvailabilitySyncCompleted";

        /// <summary>
        /// Availability events identify the connection by a numeric id written as decimal text; for
        /// example, connectionId 7 becomes "7".
        /// </summary>
        public static AvailabilitySyncCompleted CreateSucceeded(int objectId, int connectionId)
        {
            return new AvailabilitySyncCompleted(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId.ToString() },
                { CustomPropertyNames.ConnectionId, connectionId.ToString() },
                { CustomPropertyNames.IsSuccess, true.ToString() },
            });
        }

        /// <summary>
        /// The warning variant writes isSuccess "False" together with isWarning "True" and a
        /// message, so a consumer checking only isSuccess treats it like a failure.
        /// </summary>
        public static AvailabilitySyncCompleted CreateWarning(int objectId, int connectionId, string message)
        {
            return new AvailabilitySyncCompleted(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId.ToString() },
                { CustomPropertyNames.ConnectionId, connectionId.ToString() },
                { CustomPropertyNames.IsSuccess, false.ToString() },
                { CustomPropertyNames.IsWarning, true.ToString() },
                { CustomPropertyNames.Message, message },
            });
        }

        /// <summary>
        /// The failure variant carries no isWarning key at all, and that is how it differs from the
        /// warning event in its properties.
        /// </summary>
        public static AvailabilitySyncCompleted CreateFailed(int objectId, int connectionId, string message)
        {
            return new AvailabilitySyncCompleted(
                new Dictionary<string, string>
                {
                    { CustomPropertyNames.ObjectId, objectId.ToString() },
                    { CustomPropertyNames.ConnectionId, connectionId.ToString() },
                    { CustomPropertyNames.IsSuccess, false.ToString() },
                    { CustomPropertyNames.Message, message },
                });
        }

        private AvailabilitySyncCompleted(IDictionary<string, string> data)
            : base(SUBJECT, "AvailabilitySyncCompleted", data)
        {
        }

        private static string SUBJECT = GarrofenSubjects.AccommodationAvailability;
    }

    public class PriceSyncCompleted : GarrofenEvent
    {
        public const string EVENT_TYPE = "PriceSyncCompleted";

        public static PriceSyncCompleted CreateSucceeded(int objectId, int connectionId)
        {
            return new PriceSyncCompleted(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId.ToString() },
                { CustomPropertyNames.ConnectionId, connectionId.ToString() },
                { CustomPropertyNames.IsSuccess, true.ToString() },
            });
        }

        /// <summary>
        /// The price warning writes isSuccess "True" plus isWarning "True" and a message, so
        /// checking isSuccess alone counts it as a success.
        /// </summary>
        public static PriceSyncCompleted CreateWarning(int objectId, int connectionId, string message)
        {
            return new PriceSyncCompleted(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId.ToString() },
                { CustomPropertyNames.ConnectionId, connectionId.ToString() },
                { CustomPropertyNames.IsSuccess, true.ToString() },
                { CustomPropertyNames.IsWarning, true.ToString() },
                { CustomPropertyNames.Message, message },
            });
        }

        public static PriceSyncCompleted CreateFailed(int objectId, int connectionId, string message)
        {
            return new PriceSyncCompleted(
                new Dictionary<string, string>
                {
                    { CustomPropertyNames.ObjectId, objectId.ToString() },
                    { CustomPropertyNames.ConnectionId, connectionId.ToString() },
                    { CustomPropertyNames.IsSuccess, false.ToString() },
                    { CustomPropertyNames.Message, message },
                });
        }

        private PriceSyncCompleted(IDictionary<string, string> data)
            : base(SUBJECT, "PriceSyncCompleted", data)
        {
        }

        private static string SUBJECT = GarrofenSubjects.AccommodationPrices;
    }

    public class PromotionSyncCompleted : GarrofenEvent
    {
        public const string EVENT_TYPE = "PromotionSyncCompleted";

        /// <summary>
        /// Promotion sync has only success and failure factories; it has no warning variant.
        /// </summary>
        public static PromotionSyncCompleted CreateSucceeded(int objectId, int connectionId)
        {
            return new PromotionSyncCompleted(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId.ToString() },
                { CustomPropertyNames.ConnectionId, connectionId.ToString() },
                { CustomPropertyNames.IsSuccess, true.ToString() },
            });
        }

        public static PromotionSyncCompleted CreateFailed(int objectId, int connectionId, string message)
        {
            return new PromotionSyncCompleted(
                new Dictionary<string, string>
                {
                    { CustomPropertyNames.ObjectId, objectId.ToString() },
                    { CustomPropertyNames.ConnectionId, connectionId.ToString() },
                    { CustomPropertyNames.IsSuccess, false.ToString() },
                    { CustomPropertyNames.Message, message },
                });
        }

        private PromotionSyncCompleted(IDictionary<string, string> data)
            : base(SUBJECT, "PromotionSyncCompleted", data)
        {
        }

        private static string SUBJECT = GarrofenSubjects.AccommodationPromotions;
    }
}
