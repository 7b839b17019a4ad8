using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports
{
    public partial class GetBoekingsstandHandler : IHandle<GetBoekingStandRequest, List<Boekingsstand>>, IHandle<GetTargetPerTypeRequest, List<Boekingsstand>>
    {
        private IUnitOfWork _unitOfWork;

        public GetBoekingsstandHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// Maps the target request onto the booking-status request using only Year and
        /// FilterAccommodations, so both requests always produce identical rows.
        /// </summary>
        public List<Boekingsstand> Handle(GetTargetPerTypeRequest message)
        {
            return Handle(new GetBoekingStandRequest() { Year = message.Year, FilterAccommodations = message.FilterAccommodations });
        }
    }
}
