using System.Collections.Generic;
using System.Linq;

using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAankomstKostenRequestHandler :
        IHandle<GetAankomstKostenRequest, List<ReserveringPlaceholder>>
    {
        private readonly Data.Interfaces.IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetAankomstKostenRequestHandler(Data.Interfaces.IUnitOfWork unitOfWork,
            ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }
        
        public List<ReserveringPlaceholder> Handle(GetAankomstKostenRequest message)
        {
            var placeholderList = new List<ReserveringPlaceholder>();
            
            var statussen = new[]
            {
                (int)ReserveringStatus.Geboekt,
                (int)ReserveringStatus.Checkin,
                (int)ReserveringStatus.Checkout
            };
            
            // Arrival and departure are both inclusive at From and Until, so a stay that only
            // spans the period without arriving or departing in it is left out. Sublet stays are
            // excluded.
            var ids = _unitOfWork.Context.ReserveringDbModels.Where(_ => _.Onderhuur == null &&
                                                                          statussen.Contains(_.StatusValue) &&
                                                                          ((_.Aankomstdatum >= message.From && _.Aankomstdatum <= message.Until) ||
                                                                          (_.Vertrekdatum >= message.From && _.Vertrekdatum <= message.Until))).Select(_ => _.Id);
            // Each id loads its own placeholder with its cost lines.
            foreach (var id in ids)
            {
                var placeholder = _reserveringPlaceholders.CreateWithReserveringregels(id);
                // A cost line without its own start date is treated as starting on the stay's
                // arrival date. Only the date parts are compared, so a line starting late on the
                // Until day still counts. Stays whose lines all fall outside the group or period
                // stay in the result with an empty list.
                placeholder.ReserveringregelPlaceholders = placeholder.ReserveringregelPlaceholders.Where(rr => rr.ExtraKosten != null && rr.ExtraKosten.Groep == message.ExtraKosten &&
                    (rr.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).Date >= message.From.Date && rr.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).Date <= message.Until.Date)).ToList();
                placeholderList.Add(placeholder);
            }

            return placeholderList;
        }
    }
}
