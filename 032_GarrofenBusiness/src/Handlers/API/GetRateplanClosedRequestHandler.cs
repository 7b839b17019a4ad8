/*
 * Returns the closed-day records of one accommodation's rate plans for a date range. If a GroupID
 * is given, it first resolves the group to an accommodation.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers.API
{

    public class GetRateplanClosedRequest : IRespondWith<List<RateplanClosedItem>>
    {
        public int ObjectID { get; set; }

        public DateTime From { get; set; }
        public DateTime Until { get; set; }
     
        public int GroupID { get; set; }


    }

    class GetRateplanClosedRequestHandler : IHandleAsync<GetRateplanClosedRequest, List<RateplanClosedItem>>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetRateplanClosedRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public async Task<List<RateplanClosedItem>> Handle(GetRateplanClosedRequest message)
        {

            // A positive GroupID replaces ObjectID with the group's first accommodation ID, or
            // with 0 if the group is empty; the caller's ObjectID is then ignored.
            if (message.GroupID > 0)
                message.ObjectID = await _unitOfWork.Accommodatie.FindWhere(a => a.ReserveringGroepID == message.GroupID).Select(a => a.ID).FirstOrDefaultAsync();

            // From and Until are both inclusive. Each stored row becomes one item that carries its
            // rate plan, date and Closed flag, so an accommodation with two rate plans yields two
            // items per date.
            var items = await _unitOfWork.RateplanClosed.FindWhere(r => r.Datum >= message.From && r.Datum <= message.Until && r.AccommodationId == message.ObjectID)
                                                        .Select(r => new RateplanClosedItem
                                                        {
                                                            ClosedDate = r.Datum,
                                                            IsClosed = r.Closed,
                                                            ObjectID = r.AccommodationId,
                                                            RateplanID = r.RatePlanID

                                                            
                                                        })
                                                        .ToListAsync();
            return items;
        }
    }
}
