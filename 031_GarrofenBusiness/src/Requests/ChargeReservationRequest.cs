/*
 * Request typed to an int result that carries a reservation id, a ticket number and an array of
 * TicketDetail.
 */
using Garrofen.Messaging.Interfaces;
using HotelConcepts.Web.XmlPos.DataContracts;

namespace Garrofen.Business.Requests
{
    public class ChargeReservationRequest : IRespondWith<int>
    {
        /// <summary>
        /// The properties are get-only, so these three values can be set only here and stay fixed
        /// afterwards.
        /// </summary>
        public ChargeReservationRequest(string reservationId, TicketDetail[] ticketDetails, string ticketnumber)
        {
            ReservationId = reservationId;
            TicketDetails = ticketDetails;
            Ticketnumber = ticketnumber;
        }

        public string Ticketnumber { get;}
        public string ReservationId { get; }
        public TicketDetail[] TicketDetails { get; }
    }
}
