/*
 * Defines three reservation result events built the same way as the accommodation ones. Each has a
 * private constructor, static success and failure factories, and a string dictionary of custom
 * properties that goes to the base with a fixed subject and event type. Unlike the accommodation
 * events, the object and connection identifiers arrive as strings and are stored unchanged, so no
 * number formatting is applied.
 */
using System.Collections.Generic;

namespace Garrofen.Events.Reservations
{
    public class BookkeepingSyncCompleted : GarrofenEvent
    {
        public const string EVENT_TYPE = "BookkeepingSyncCompleted";

        /// <summary>
        /// Success carries only objectId, connectionId and isSuccess "True"; no message key is
        /// written.
        /// </summary>
        public static BookkeepingSyncCompleted CreateSucceeded(string objectId, string connectionId)
        {
            return new BookkeepingSyncCompleted(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId },
                { CustomPropertyNames.ConnectionId, connectionId },
                { CustomPropertyNames.IsSuccess, true.ToString() },
            });
        }

        /// <summary>
        /// Failure adds isSuccess "False" and the message; a null objectId or message is kept as a
        /// null value.
        /// </summary>
        public static BookkeepingSyncCompleted CreateFailed(string objectId, string connectionId, string message)
        {
            return new BookkeepingSyncCompleted(
                new Dictionary<string, string>
                {
                    { CustomPropertyNames.ObjectId, objectId },
                    { CustomPropertyNames.ConnectionId, connectionId },
                    { CustomPropertyNames.IsSuccess, false.ToString() },
                    { CustomPropertyNames.Message, message },
                });
        }

        private BookkeepingSyncCompleted(IDictionary<string, string> data)
            : base(SUBJECT, "BookkeepingSyncCompleted", data)
        {
        }

        private static string SUBJECT = GarrofenSubjects.ReservationBookkeeping;
    }

    /// <summary>
    /// Published under the bookkeeping subject, the same as BookkeepingSyncCompleted, so
    /// subscribers that filter by subject receive both and must tell them apart by event type.
    /// </summary>
    public class PaymentStatusChanged : GarrofenEvent
    {
        public const string EVENT_TYPE = "PaymentStatusChanged";

        /// <summary>
        /// Uses the same property layout as the other reservation success events; only the event
        /// type and subject differ.
        /// </summary>
        public static PaymentStatusChanged CreateSucceeded(string objectId, string connectionId)
        {
            return new PaymentStatusChanged(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId },
                { CustomPropertyNames.ConnectionId, connectionId },
                { CustomPropertyNames.IsSuccess, true.ToString() },
            });
        }

        public static PaymentStatusChanged CreateFailed(string objectId, string connectionId, string message)
        {
            return new PaymentStatusChanged(
                new Dictionary<string, string>
                {
                    { CustomPropertyNames.ObjectId, objectId },
                    { CustomPropertyNames.ConnectionId, connectionId },
                    { CustomPropertyNames.IsSuccess, false.ToString() },
                    { CustomPropertyNames.Message, message },
                });
        }

        private PaymentStatusChanged(IDictionary<string, string> data)
            : base(SUBJECT, "PaymentStatusChanged", data)
        {
        }

        private static string SUBJECT = GarrofenSubjects.ReservationBookkeeping;
    }

    /// <summary>
    /// Task results use the "/reservations/tasks" subject, separate from the bookkeeping one.
    /// </summary>
    public class TaskSendCompleted : GarrofenEvent
    {
        public const string EVENT_TYPE = "TaskSendCompleted";

        public static TaskSendCompleted CreateSucceeded(string objectId, string connectionId)
        {
            return new TaskSendCompleted(new Dictionary<string, string>
            {
                { CustomPropertyNames.ObjectId, objectId },
                { CustomPropertyNames.ConnectionId, connectionId },
                { CustomPropertyNames.IsSuccess, true.ToString() },
            });
        }

        public static TaskSendCompleted CreateFailed(string objectId, string connectionId, string message)
        {
            return new TaskSendCompleted(
                new Dictionary<string, string>
                {
                    { CustomPropertyNames.ObjectId, objectId },
                    { CustomPropertyNames.ConnectionId, connectionId },
                    { CustomPropertyNames.IsSuccess, false.ToString() },
                    { CustomPropertyNames.Message, message },
                });
        }

        /// <summary>
        /// Keep this literal equal to EVENT_TYPE; the constant itself is not referenced here.
        /// </summary>
        private TaskSendCompleted(IDictionary<string, string> data)
            : base(SUBJECT, "TaskSendCompleted", data)
        {
        }

        /// <summary>
        /// Set before the constructor's first read of it, like the other SUBJECT fields.
        /// </summary>
        private static string SUBJECT = GarrofenSubjects.ReservationTask;
    }
}
