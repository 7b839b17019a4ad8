/*
 * Contract for looking up, asynchronously, the hotel code that belongs to a reservation number.
 */
using System.Threading.Tasks;

namespace Garrofen.Gateways.ChannelManagers.BookingCom
{
    public interface IBookingComXmlGateway
    {
        Task<string> GetHotelCodeForReservationAsync(string reservationNumber);
    }
}
