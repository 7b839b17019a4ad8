/*
 * Looks up a reservation by its online check-in GUID and returns its total including VAT minus the
 * amount paid, scaled by 100 to an int.
 */
using System;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.Reservation
{
    public class GetOustandingAmountHandler : IHandle<GetOustandingAmount, int>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetOustandingAmountHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;

        }

        public int Handle(GetOustandingAmount message)
        {
            // new Guid throws FormatException on a malformed string; when no reservation matches,
            // FirstOrDefault yields 0.
            var amount =
                _unitOfWork.Reservering.FindWhere(r => r.OnlineCheckinId == new Guid(message.resGuid))
                .Select(r => r.TotaalInclusiefBtw - r.Betaald).FirstOrDefault();
            var multiplier = 100;
            // The cast truncates toward zero. For example, 12.345 becomes 1234.5 and then 1234.
            return (int)(amount* multiplier);
        }
    }
}
