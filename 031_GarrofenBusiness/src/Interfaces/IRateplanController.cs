/*
 * Declares a disposable rate-plan lookup: current plans filtered by nullable arrival, departure
 * and accommodation id, and a single plan by id.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IRateplanController : IDisposable
	{
        IList<Rateplan> GetCurrentRateplans(DateTime? arrival, DateTime? departure, int? accommodationId);

        /// <summary>
        /// Asynchronous form of the query above, with an optional touroperatorCode that defaults to
        /// null.
        /// </summary>
        Task<IList<Rateplan>> GetCurrentRateplansAsync(DateTime? arrival, DateTime? departure, int? accommodationId,
            string touroperatorCode = null);

        Rateplan GetById(int id);
    }
}
