/*
 * Declares finding which of the given accommodation ids are free between arrival and departure, as
 * a single id, as a list either synchronously or asynchronously, or as all non-blocked ids; it is
 * disposable.
 */
using Garrofen.Business.Interfaces.Accommodations;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Services
{
    public interface IProvideFreeAccommodation : IDisposable
    {
        int GetFreeAccommodation(List<int> accommodations, DateTime arrival, DateTime Departure);
        Task<List<int>> GetFreeAccommodations(List<int> accommodations, DateTime arrival, DateTime Departure);
        List<int> GetFreeAccommodationsSynced(List<int> accommodations, DateTime arrival, DateTime Departure);
        List<int> GetAllNonBlocked(List<int> accommodations, DateTime arrival, DateTime Departure);
    }
}
