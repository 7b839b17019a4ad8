/*
 * Returns, as a list, every task definition whose TaakSoort casts to the integer 3 and whose
 * IsDeleted is null. It is read through the injected unit of work.
 */
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAllTaakDefenitiesRequestHandler : IHandle<GetAllTaakDefenitiesRequest, List<TaakDefinitie>>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetAllTaakDefenitiesRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public List<TaakDefinitie> Handle(GetAllTaakDefenitiesRequest message)
        {
            // AsNoTracking keeps the context from tracking the returned entities, so edits to them
            // are not saved through this unit of work, and ToList runs the query at once.
            return _unitOfWork.TaakDefinitie.AsNoTracking().Where(td => (int)td.TaakSoort == 3 && td.IsDeleted == null).ToList();
        }
    }
}
