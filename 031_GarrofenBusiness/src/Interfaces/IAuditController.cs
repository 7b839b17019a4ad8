/*
 * Declares a disposable contract that fetches the Audit records of one reservation by its int id.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IAuditController: IDisposable
    {
        Task<IEnumerable<Audit>> GetByReservationId(int reservationId);
    }
}
