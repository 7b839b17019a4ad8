/*
 * Looks up a single customer by internal ID and returns it without change tracking, or returns
 * null when no customer has that ID.
 */
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;
using System.Linq;

namespace Garrofen.Business.Handlers.GarrofenOnline
{
    public class GetGuestByInternalIdRequestHandler : IHandle<GetGuestByInternalIdRequest, Klant>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetGuestByInternalIdRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public Klant Handle(GetGuestByInternalIdRequest message)
        {
            // SingleOrDefault throws if more than one row matches the ID.
            return _unitOfWork.Klant.AsNoTracking().SingleOrDefault(k => k.ID == message.InternalId);
        }
    }
}
