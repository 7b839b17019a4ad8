/*
 * Declares a disposable contract whose one Task method queues skipped recent reservations.
 */
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IHaveRecentReservations : IDisposable
    {
        Task QueueSkippedRecentReservations();
    }
}
