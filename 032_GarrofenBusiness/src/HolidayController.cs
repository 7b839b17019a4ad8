/*
 * Fetches holidays between two dates by dispatching a GetHolidaysRequest that carries the start
 * and end. It returns the dispatcher's task of Vakantie records without awaiting it, and disposing
 * the controller also disposes the dispatcher.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class HolidayController : BusinessController, IHolidayController
    {
        #region Fields

        private readonly IDispatcher _dispatcher;

        #endregion

        #region Constructor

        public HolidayController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        #endregion

        #region Methods

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// The dates are passed unchanged, with no truncation to whole days and no check that start
        /// precedes end. Faults surface only when the caller awaits the task.
        /// </summary>
        public Task<IEnumerable<Vakantie>> GetHolidays(DateTime start, DateTime end)
        {
            return _dispatcher.DispatchWithResultAsync(
                new GetHolidaysRequest()
                {
                    Start = start,
                    End = end
                }
            );
        }
        #endregion
    }
}
