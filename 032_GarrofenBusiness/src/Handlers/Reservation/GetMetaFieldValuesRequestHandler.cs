/*
 * Returns the distinct, non-empty values of one reservation text field, chosen by MetaFieldType,
 * taken from reservations that arrive after a point one month ago, optionally narrowed by a search
 * term. SelectMetaField turns the type into a column projection, and Handle adds the date window,
 * Distinct and search filter before running everything as one query.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers.Reservation
{
    public class GetMetaFieldValuesRequestHandler : IHandleAsync<GetMetaFieldValuesRequest, IEnumerable<string>>
    {

        private readonly IUnitOfWork unitOfWork;
        private readonly ILog _logger;

        public GetMetaFieldValuesRequestHandler(IUnitOfWork unitOfWork)
        {
            this._logger = LogManager.GetLogger(GetType());
            this.unitOfWork = unitOfWork;
        }

        public async Task<IEnumerable<string>> Handle(GetMetaFieldValuesRequest request)
        {
            this._logger.Info("GetMetaFieldValuesRequestHandler", request);

            // The cutoff is one month before the current UTC time, compared with Aankomstdatum, so
            // all future arrivals are included as well.
            DateTime oneMonthAgo = DateTime.UtcNow.AddMonths(-1);

            var query = unitOfWork.Reservering
                .AsNoTracking()
                .Where(x => x.Aankomstdatum > oneMonthAgo);

            // A null or empty SearchTerm keeps every value. Otherwise both sides are lowercased,
            // so "Goo" matches "google" and "GOOGLE". Empty strings are always dropped, and
            // nothing runs against the database until ToListAsync.
            var fieldValues = await SelectMetaField(request.Type, query)
                .Distinct()
                .Where(x => x != "" &&
                            ((request.SearchTerm == null) || 
                             (request.SearchTerm == "") ||
                             (x.ToLower().Contains(request.SearchTerm.ToLower()))))
                .ToListAsync();

            return fieldValues;
        }

        /// <summary>
        /// This method returns a projection without executing it. An unlisted MetaFieldType throws
        /// InvalidOperationException immediately, before any query is sent.
        /// </summary>
        private IQueryable<string> SelectMetaField(MetaFieldType type, IQueryable<Data.Models.Reservering> reservations)
        {
            switch (type)
            {
                case MetaFieldType.FoundThrough:
                    return reservations.Select(x => x.GevondenVia);
                case MetaFieldType.OwnTag:
                    return reservations.Select(x => x.EigenKenmerk);
                case MetaFieldType.Source:
                    return reservations.Select(x => x.Bron);
                case MetaFieldType.FreeField1:
                    return reservations.Select(x => x.Vrijveld1);
                case MetaFieldType.FreeField2:
                    return reservations.Select(x => x.Vrijveld2);
                case MetaFieldType.FreeField3:
                    return reservations.Select(x => x.Vrijveld3);
                case MetaFieldType.FreeField4:
                    return reservations.Select(x => x.Vrijveld4);
                case MetaFieldType.FreeField5:
                    return reservations.Select(x => x.Vrijveld5);
                default:
                    throw new InvalidOperationException("Unknown metafield type");
            }
        }
    }
}
