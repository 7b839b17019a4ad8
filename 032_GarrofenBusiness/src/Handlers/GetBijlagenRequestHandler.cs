/*
 * Returns every attachment of one business entity, matched by the request's BusinessType and Id,
 * as Bijlage objects carrying only name, id and date, with no paging or ordering.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
	public class GetBijlagenRequestHandler : IHandleAsync<GetBijlagenRequest, List<Bijlage>>
	{
		private readonly ILog _log;
		private readonly IUnitOfWork _UnitOfWork;

		public GetBijlagenRequestHandler(IUnitOfWork unitOfWork)
		{
			_UnitOfWork = unitOfWork;
			_log = LogManager.GetLogger(GetType());
		}

		public async Task<List<Bijlage>> Handle(GetBijlagenRequest message)
		{
			_log.Info("GetBijlagenRequestHandler", message);
			var list = await _UnitOfWork.Bijlage.AsNoTracking().Where(b => b.BusinessType == message.BusinessType && b.BusinessId == message.Id)
				.Select(b => new {b.Naam, b.ID, b.Datum}).ToListAsync();
            // The anonymous projection limits the query to three columns, so every other Bijlage
            // property stays at its default.
            var returnData = new List<Bijlage>();
            foreach (var r in list)
            {
                returnData.Add(new Bijlage{Naam = r.Naam, Datum = r.Datum, ID = r.ID});
            }
            return returnData;
        }
	}

}
