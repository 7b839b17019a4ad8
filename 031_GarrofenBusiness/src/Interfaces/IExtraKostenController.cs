/*
 * Declares a disposable contract for reading extra cost records: all, base info only, standard
 * costs, and those available for an OTA Reservation.
 */
using Garrofen.Data.Models;
using Garrofen.OTA.Classes.Definitions;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IExtraKostenController: IDisposable
    {
        List<ExtraKosten> ReadAll();
        List<ExtraKosten> ReadAllBaseInfo();
        List<ExtraKosten> GetAllStandardCosts();
        /// <summary>
        /// onlyEnabledForAccommodations narrows the costs returned for the reservation.
        /// </summary>
        Task<IEnumerable<ExtraKosten>> GetAvailableExtraCosts(Reservation reservation, bool onlyEnabledForAccommodations);
    }
}
