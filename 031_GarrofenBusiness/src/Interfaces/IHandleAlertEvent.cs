using System.Threading.Tasks;
using Garrofen.Events;

namespace Garrofen.Business.Interfaces
{
    /// <summary>
    /// Pairs a synchronous check that tells whether a GarrofenEvent is accepted with an async
    /// method that handles it.
    /// </summary>
    public interface IHandleAlertEvent
    {
        bool CanHandle(GarrofenEvent garrofenBaseEvent);
        Task HandleAsync(GarrofenEvent garrofenBaseEvent);
    }
}
