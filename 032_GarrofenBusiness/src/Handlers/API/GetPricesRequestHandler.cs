/*
 * Reads the stored price rows of one accommodation for a date range and returns them as PriceItem
 * objects. The request names the accommodation either directly through ObjectID or through a
 * reservation group. With a GroupID above zero, the group lookup overwrites the caller's ObjectID
 * before the rows are read. The rows are filtered and mapped inside a single query.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers.API
{
    public class GetPricesRequest : IRespondWith<List<PriceItem>>
    {
        public int ObjectID { get; set; }

        public DateTime From { get; set; }
        public DateTime Until { get; set; }

        public int GroupID { get; set; }

        /// <summary>
        /// The handler shown here does not read this flag; it only carries it.
        /// </summary>
        public bool AlsoSetRestrictions { get;  set; }
    }

    class GetPricesRequestHandler : IHandleAsync<GetPricesRequest, List<PriceItem>>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetPricesRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public async Task<List<PriceItem>> Handle(GetPricesRequest message)
        {

            // Takes the first accommodation found in the group. If the group has none,
            // FirstOrDefaultAsync yields 0, and the price query then matches no rows and returns
            // an empty list.
            if (message.GroupID > 0)
                message.ObjectID = await _unitOfWork.Accommodatie.FindWhere(a => a.ReserveringGroepID == message.GroupID).Select(a => a.ID).FirstOrDefaultAsync();

            // Both bounds are inclusive and are compared against the full DateTime.
            // AccommodatieID.Value in the projection cannot be null, because the filter requires
            // it to equal ObjectID.
            var items = await _unitOfWork.Boekingstabel.FindWhere(r => r.Datum >= message.From && r.Datum <= message.Until && r.AccommodatieID == message.ObjectID)
                                                        .Select(r => new PriceItem
                                                        {
                                                            ID = r.ID,
                                                            Date = r.Datum,
                                                            MaxStay = r.MaxStay,
                                                            MinStay = r.MinimumAantalNachten,
                                                            NumberOfNights = r.AantalNachten,
                                                            ObjectID = r.AccommodatieID.Value,
                                                            Price = r.PrijsWaarde,
                                                            SingleStayPrice = r.SingleStay
                                                        })
                                                        .ToListAsync();
            return items;
        }
    }
}
