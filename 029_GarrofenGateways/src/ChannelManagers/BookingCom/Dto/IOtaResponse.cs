/*
 * Common shape for responses that carry an Errors block and a Success string.
 */
namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    public interface IOtaResponse
    {
        Errors Errors { get; set; }
        string Success { get; set; }
    }
}
