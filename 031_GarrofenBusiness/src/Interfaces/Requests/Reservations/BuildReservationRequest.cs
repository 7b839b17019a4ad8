/*
 * Request to apply one BuildReservationAction to a reservation on behalf of UserId, with its
 * arguments in a payload; the reply is the resulting Reservation. The payload is one flat set of
 * fields shared by all actions, and nothing here checks which are filled, so the handler for the
 * given Action decides which it reads.
 */
using Garrofen.Messaging.Interfaces;
using System;
using Garrofen.OTA.Classes.Definitions;


namespace Garrofen.Business.Interfaces.Requests.Reservations
{
    public class BuildReservationRequest : IRespondWith<Reservation>
    {
        public Reservation Reservation { get; set; }
        public BuildReservationAction Action { get; set; }
        public BuildReservationPayload Payload { get; set; }
        public int UserId { get; set; }
    }

    public class BuildReservationPayload
    {
        public int RowNumber { get; set; }
        public bool Locked { get; set; }
        /// <summary>
        /// Nullable members such as Departure, Arrival, GuestId and Percentage can be absent, while
        /// plain int and decimal members default to 0, which cannot be told apart from an explicit
        /// zero.
        /// </summary>
        public DateTime? Departure { get; set; }
        public DateTime? Arrival { get; set; }
        public int[] AccommodationIds { get; set; }
        public int[] ActionIds { get; set; }

        public int AccommodationId { get; set; }
        public int OldAccommodationId { get; set; }
        public int NewAccommodationId { get; set; }

        public int ExtraCostId { get; set; }

        public int? GuestId { get; set; }
        public int Adults { get; set; }
        public int Youths { get; set; }
        public int Children { get; set; }
        public int Babies { get; set; }
        public int Seniors { get; set; }
        public int Pets { get; set; }
        public int? SourceReservationId { get; set; }
        public int? ReservationId { get; set; }
        public string ReservationStatus { get; set; }
        public string ReservationNumber { get; set; }


        public decimal Amount { get; set; }
        public decimal UnitPrice { get; set; }
        public decimal? Percentage { get; set; }
        public int? Id { get; set; }
        public string Description { get; set; }
        public DateTime Date { get; set; }
        public int PaymentMethodId { get; set; }
        public int? JournaalPostId { get; set; }
        public int? Index { get; set; }
    }
}
