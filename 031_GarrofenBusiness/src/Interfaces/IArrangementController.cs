/*
 * Declares a disposable contract for reading arrangements by platform key, by id, by available
 * month and by fit to a reservation.
 */
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.OTA.Classes.Definitions;
using Arrangement = Garrofen.Data.Models.Arrangement;
using Reservation = Garrofen.OTA.Classes.Definitions.Reservation;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IArrangementController : IDisposable
    {
        Task<List<Arrangement>> GetArrangements(string platformKey);
        Task<List<ArrangementMonth>> GetAvailableArrangementPeriods();
        Arrangement GetArrangementByID(int arrangement);
        /// <summary>
        /// Each result pairs an Arrangement with a ReserveringRegel in a Tuple, built from an OTA
        /// Reservation.
        /// </summary>
        Task<IEnumerable<Tuple<Arrangement,ReserveringRegel>>> GetAvailableArrangements(Reservation dataModel);
    }
}
