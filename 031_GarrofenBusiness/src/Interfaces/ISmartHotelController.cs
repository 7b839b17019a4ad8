/*
 * Extends IProcessChannelManager with ImportReservations, which takes an untyped object.
 */
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface ISmartHotelController : IProcessChannelManager
    {
        Task ImportReservations(object reservation);
    }
}
