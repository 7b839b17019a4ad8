/*
 * Supplies Booking.com clients, plain or secure, and offers a Reset call.
 */
namespace Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom
{
    public interface IBookingComClientProvider
    {
        IBookingComClient GetClient();
        IBookingComClient GetSecureClient();
        void Reset();
    }
}
