/*
 * Returns the Vakantie rows whose period overlaps the requested window. They are read without
 * change tracking because they are only returned, never changed.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetHolidaysRequestHandler : IHandleAsync<GetHolidaysRequest, IEnumerable<Vakantie>>
    {
        private readonly ILog logger;
        private readonly IUnitOfWork unitOfWork;

        public GetHolidaysRequestHandler(IUnitOfWork unitOfWork)
        {
            this.unitOfWork = unitOfWork;
            this.logger = LogManager.GetLogger(GetType());
        }

        public async Task<IEnumerable<Vakantie>> Handle(GetHolidaysRequest message)
        {
            logger.Info("GetHolidaysRequestHandler", message);

            var query = unitOfWork.Vakantie.AsNoTracking();
            // A row matches when it ends on or after Start and begins strictly before End. With
            // Start day 1 and End day 10, a row from day -3 to day 1 is included, while one from
            // day 10 to day 12 is not.
            query = query.Where(x => message.Start < x.TotEnMet || message.Start == x.TotEnMet);
            query = query.Where(x => x.Vanaf < message.End);

            return await query.ToListAsync();
        }
    }
}
