/*
 * Holds the Event Grid subject paths and the custom property keys that the events share.
 */
namespace Garrofen.Events
{
    public static class GarrofenSubjects
    {
        public static string AccommodationPath = "/accommodations";
        /// <summary>
        /// Concatenated once when the type is initialized; for example, "/accommodations" +
        /// "/prices" gives "/accommodations/prices". These fields are mutable, and reassigning
        /// AccommodationPath afterwards does not change the derived paths.
        /// </summary>
        public static string AccommodationPrices = AccommodationPath + "/prices";
        public static string AccommodationAvailability = AccommodationPath + "/availability";
        public static string AccommodationPromotions = AccommodationPath + "/promotions";
        public static string AccommodationAccess = AccommodationPath + "/access";
        public static string AccommodationContentChange = AccommodationPath + "/contentchanges";

        public static string ReservationPath = "/reservations";
        public static string ReservationBookkeeping = ReservationPath + "/bookkeeping";
        public static string ReservationPayment = ReservationPath + "/payments";
        public static string ReservationTask = ReservationPath + "/tasks";
    }

    public static class CustomPropertyNames
    {
        /// <summary>
        /// Keys used in the events' CustomProperties dictionaries; with the default comparer,
        /// lookups must use these exact, case-sensitive strings.
        /// </summary>
        public static string Message = "message";
        public static string ObjectId = "objectId";
        public static string IsSuccess = "isSuccess";
        public static string IsWarning = "isWarning";
        public static string ConnectionId = "connectionId";
        public static string ConnectionName = "connectionName";
        public static string Status = "status";
    }
}
