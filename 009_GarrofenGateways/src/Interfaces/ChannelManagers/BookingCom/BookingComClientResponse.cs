/*
 * Pairs the parsed reply of type T with its raw Repsonse text.
 */
namespace Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom
{
    public class BookingComClientResponse<T>
    {
        public T ParsedResponse { get; set; }
        public string Repsonse { get; set; }
    }
}
