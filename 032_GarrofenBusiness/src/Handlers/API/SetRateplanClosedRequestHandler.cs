/*
 * Stores which dates are closed per rate plan for one or more accommodations, then pushes price
 * updates to every sales channel for the affected date span. The target accommodations come either
 * from the items themselves or from every accommodation in a reservation group. Existing rows in
 * the span are loaded once and matched in memory. Each item replaces the matching rows for each
 * target, and a new row is written only when the date is closed. Changes are committed before the
 * channel update runs.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers.API
{

    public class SetRateplanClosedRequest : IRespondWith<bool>
    {
        public int ObjectId { get; set; }

        public List<RateplanClosedItem> RateplanClosedItems { get; set; }
   
        public int GroupID { get; set; }


    }

    class SetRateplanClosedRequestHandler : IHandleAsync<SetRateplanClosedRequest, bool>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IUpdateChannelsHelper _updateChannelsHelper;

        public SetRateplanClosedRequestHandler(IUnitOfWork unitOfWork, IUpdateChannelsHelper updateChannelsHelper)
        {
            _unitOfWork = unitOfWork;
            _updateChannelsHelper = updateChannelsHelper;
        }

        public async Task<bool> Handle(SetRateplanClosedRequest message)
        {
            int[] objectIds;

            // The date span comes from the items. An empty item list makes Min throw before
            // anything is read.
            DateTime minDate = message.RateplanClosedItems.Min(r => r.ClosedDate);
            DateTime maxDate = message.RateplanClosedItems.Max(r => r.ClosedDate);

            List<RateplanClosed> closedItems;
            // With a positive ObjectId, the targets are the distinct ObjectIDs found in the items,
            // not ObjectId itself. Otherwise the targets are all accommodations whose
            // ReserveringGroepID equals GroupID.
            if (message.ObjectId > 0)
            {
                objectIds = message.RateplanClosedItems.Select(p => p.ObjectID).Distinct().ToArray();
            }
            else
            {
                objectIds = await _unitOfWork.Accommodatie.FindWhere(a => a.ReserveringGroepID == message.GroupID)
                                                                         .Select(a => a.ID)
                                                                         .ToArrayAsync();
            }
            // One query covers every target and the whole min–max span, so the nested loop below
            // needs no further reads.
            closedItems = await _unitOfWork.RateplanClosed.FindWhere(r => objectIds.Contains(r.AccommodationId) && r.Datum >= minDate && r.Datum <= maxDate).ToListAsync();



            // Every item is applied to every target accommodation. For example, 2 items and 3
            // targets give 6 delete-and-maybe-add steps.
            foreach (var item in message.RateplanClosedItems)
            {
                foreach (var objectId in objectIds)
                {
                    // Matching is done on calendar date, accommodation and rate plan, so a time
                    // part on either date does not prevent a match.
                    var record = closedItems.Where(u => u.Datum.Date == item.ClosedDate.Date && u.AccommodationId == objectId && item.RateplanID == u.RatePlanID).ToList();
                    _unitOfWork.RateplanClosed.DeleteAll(record);
                    // Opening a date means only deleting its row. A row is kept only for closed
                    // dates.
                    if (item.IsClosed == true)
                    {
                        _unitOfWork.RateplanClosed.Add(new RateplanClosed
                        {
                            AccommodationId = objectId,
                            RatePlanID = item.RateplanID,
                            Datum = item.ClosedDate,
                            Closed = item.IsClosed,
                        });
                    }
                }
            }

            // The commit happens first, and the channel update then receives every value of the
            // Channel enum.
            await _unitOfWork.CommitAsync();
            await _updateChannelsHelper.UpdatePrices(minDate, maxDate, objectIds, (Channel[])Enum.GetValues(typeof(Channel)));

            // True is returned whenever no exception occurred.
            return true;
        }
    }
}
