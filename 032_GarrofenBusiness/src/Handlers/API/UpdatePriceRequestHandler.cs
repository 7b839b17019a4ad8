/*
 * Writes incoming prices, and optionally minimum stays, into existing booking-table rows, then
 * asks the channels helper to update prices for the affected span. It only updates rows that
 * already exist and never inserts them. Targets are either the accommodations named in the items
 * or every accommodation in a reservation group. The rows are loaded in one query, then matched in
 * memory per item and target.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.API
{

    public class UpdatePriceRequest : IRespondWith<bool>
    {
        public List<PriceItem> PriceItems { get; set; }

        public int GroupID { get; set; }

        public int ObjectID { get; set; }

        public bool AlsoSetRestrictions { get; set; }
    }

    class UpdatePriceRequestHandler : IHandleAsync<UpdatePriceRequest, bool>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IUpdateChannelsHelper _updateChannelsHelper;
        public UpdatePriceRequestHandler(IUnitOfWork unitOfWork, IUpdateChannelsHelper updateChannelsHelper)
        {
            _unitOfWork = unitOfWork;
            _updateChannelsHelper = updateChannelsHelper;
        }

        public async Task<bool> Handle(UpdatePriceRequest message)
        {
            int[] objectIds;

            var ids = message.PriceItems.Select(p => p.ID).ToList();

            // An empty PriceItems list makes these Min and Max calls throw.
            DateTime minDate = message.PriceItems.Min(p => p.Date);
            DateTime maxDate = message.PriceItems.Max(p => p.Date);
            // Only rows whose AantalNachten equals the smallest NumberOfNights among the items are
            // loaded. For example, with items for 1 and 7 nights, only 1-night rows can be
            // updated.
            int aantalnachten = message.PriceItems.Min(p => p.NumberOfNights);
         

            List<Boekingstabel> bookings;
            // A positive ObjectID uses the distinct ObjectIDs carried by the items. Otherwise the
            // targets are all accommodations in GroupID.
            if (message.ObjectID > 0)
            {
                objectIds = message.PriceItems.Select(p => p.ObjectID).Distinct().ToArray();
            }
            else
            {
                objectIds = await _unitOfWork.Accommodatie.FindWhere(a => a.ReserveringGroepID == message.GroupID)
                                                                     .Select(a => a.ID)
                                                                     .ToArrayAsync();
            }
            // Rows without an accommodation are excluded before the cast to int.
            bookings = await _unitOfWork.Boekingstabel.FindWhere(b => b.AccommodatieID != null && objectIds.Contains((int)b.AccommodatieID) && b.Datum >= minDate && b.Datum <= maxDate && b.AantalNachten == aantalnachten).ToListAsync();





            foreach (var item in message.PriceItems)
            {
                foreach (var objectId in objectIds)
                {
                    // The match requires the row's Datum to equal the item's Date exactly, time
                    // included, and takes the first such row. An item with no matching row is
                    // skipped silently.
                    var booking = bookings.Where(u => u.AccommodatieID == objectId && item.Date == u.Datum).FirstOrDefault();

                    if (booking != null)
                    {
                        booking.PrijsWaarde = item.Price;
                        // A single-stay price is written only where the row already has one, so
                        // rows without a single-stay price stay without one.
                        if (booking.SingleStay.HasValue)
                        {
                            booking.SingleStay = item.SingleStayPrice;
                        }

                        // MinStay is copied only on request. MaxStay is never written here.
                        if (message.AlsoSetRestrictions == true)
                        {
                            booking.MinimumAantalNachten = item.MinStay;
                        }
                       
                        _unitOfWork.Boekingstabel.Update(booking);
                    }
                }
            }

            // The channel update is requested before CommitAsync runs. It covers every value of
            // the Channel enum.
            await _updateChannelsHelper.UpdatePrices(minDate, maxDate, objectIds, (Channel[])Enum.GetValues(typeof(Channel)));
            await _unitOfWork.CommitAsync();

            return true;
        }
    }
}
