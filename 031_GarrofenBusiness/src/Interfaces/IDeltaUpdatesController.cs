/*
 * Declares a disposable contract that returns a DeltaUpdateResult for a timestamp.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IDeltaUpdatesController: IDisposable
    {
        Task<DeltaUpdateResult> GetDeltaUpdates(DateTime timestamp);
    }
}
