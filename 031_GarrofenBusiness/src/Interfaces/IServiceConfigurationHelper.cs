/*
 * Fetches TOR partner accommodations by type and Tapkey bound locks, both for a named database;
 * disposable.
 */
using Garrofen.Dto.TOR;
using Garrofen.Dto;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IServiceConfigurationHelper : IDisposable
    {
        Task<List<Partner>> GetAccommodationsTor(int torType, string databasename);
        Task<List<BoundLock>> GetTapkeyBoundLocks(string databasename);
    }
}
