/*
 * Booking.com client returning response wrappers; PostAsync sends a T and parses a U, and
 * MapXmlToResponse parses XML already in hand.
 */
using System;
using System.Threading.Tasks;

namespace Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom
{
    public interface IBookingComClient : IDisposable
    {
        Task<BookingComClientResponse<T>> GetAsync<T>(string uri);
        Task<BookingComClientResponse<U>> PostAsync<T, U>(string uri, T request);
        BookingComClientResponse<T> MapXmlToResponse<T>(string xml);
    }
}
