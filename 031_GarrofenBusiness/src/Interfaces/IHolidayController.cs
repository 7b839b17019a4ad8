/*
 * Declares a disposable contract with one asynchronous query that returns Vakantie records between
 * a start and an end date.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IHolidayController : IDisposable
	{
        Task<IEnumerable<Vakantie>> GetHolidays(DateTime start, DateTime end);
    }
}
