/*
 * Declares a disposable contract that returns alerts either through a Task or synchronously.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IAlertsController : IDisposable
    {
        Task<IEnumerable<Alert>> GetAll();
        IEnumerable<Alert> GetAllAlerts();
    }
}
