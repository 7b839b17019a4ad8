/*
 * Adds or removes a link between an owner and another Klant, commits, then returns ID, Email and
 * Contactpersoon for every Klant still linked. The links are loaded once into a list, and that
 * list is edited alongside the repository. The final lookup therefore uses the updated set without
 * reloading links.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;
using Garrofen.Data.Models;
using ServiceStack.Logging;
using System.Data.Entity;

namespace Garrofen.Business.Handlers
{
    public class ProcessConnectedOwnerRequestHandler : IHandleAsync<ProcessConnectedOwnerRequest, List<KlantView>>
    {

        #region Private Members
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        #endregion

        #region Public Methods
        public ProcessConnectedOwnerRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<List<KlantView>> Handle(ProcessConnectedOwnerRequest message)
        {
            var owner = _UnitOfWork.Klant.FindById(message.OwnerId);
            // The list is materialised before the changes so it can be mutated in memory and
            // reused for the result query.
            var connectedOwners = await _UnitOfWork.ConnectedOwners.FindAll().Where(k => k.OwnerID == message.OwnerId).ToListAsync();

            if (message.ProcessConnectedOwnerAction == ProcessConnectedOwnerAction.Delete)
            {
                var connectedKlant = connectedOwners.Where(c => c.ConnectedOwnerId == message.ConnectedOwnerId).FirstOrDefault();
                _UnitOfWork.ConnectedOwners.Delete(connectedKlant);
                _UnitOfWork.Klant.Update(owner);
                connectedOwners.Remove(connectedKlant);
            }
            
            // An add is skipped when it would link an owner to itself or repeat an existing link.
            // For example, OwnerId 5 with ConnectedOwnerId 5 adds nothing.
            if (message.ProcessConnectedOwnerAction == ProcessConnectedOwnerAction.Add && message.OwnerId != message.ConnectedOwnerId && !connectedOwners.Any(c => c.ConnectedOwnerId == message.ConnectedOwnerId))
            {
                var connectedKlant = new ConnectedOwner
                {
                    OwnerID = message.OwnerId,
                    ConnectedOwnerId = message.ConnectedOwnerId,
                    IsReadonlyAccess = false

                };
                _UnitOfWork.Klant.Update(owner);
                _UnitOfWork.ConnectedOwners.Add(connectedKlant);
                connectedOwners.Add(connectedKlant);

            }
            // The commit runs for every action, including when no change was made.
            await _UnitOfWork.CommitAsync();
            var customerIds = connectedOwners.Select(c => c.ConnectedOwnerId).ToList();
            // The Contains call filters by the in-memory ID list. An empty list returns an empty
            // result.
            var result = await _UnitOfWork.Klant.FindWhere(c => customerIds.Contains(c.ID)).Select(k => new {k.Email, k.Contactpersoon, k.ID}).ToListAsync();

            var users = new List<KlantView>();
            foreach(var item in result) {
                users.Add(new KlantView() {
                    Contactpersoon = item.Contactpersoon,
                    Email = item.Email,
                    ID = item.ID
                });
            }

            return users;
        }
        #endregion
    }
}
