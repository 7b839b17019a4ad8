/*
 * Creates or updates a user and syncs the databases linked to it with the set of database ids in
 * the request. An id of zero means a new user with a placeholder password, the User type and no
 * main-user flag. Otherwise the existing user is loaded with its database links. Links to ids not
 * in the request are removed, links for new ids are added, and the whole change is committed once
 * at the end.
 */
using System.Linq;
using System.Threading.Tasks;
using System.Data.Entity;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class EditUserHandler : IHandleAsync<EditUserRequest>
    {
        private readonly ILog            _log;
        private readonly IServicesUnitOfWork _UnitOfWork;

        public EditUserHandler(IServicesUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log        = LogManager.GetLogger(GetType());
        }
        public async Task Handle(EditUserRequest message)
        {
            _log.Info("EditUserHandler", message);
            
            UserIdentity userIdentityToEdit;
            if (message.User.Id == 0)
            {
                userIdentityToEdit = new UserIdentity()
                {
                    Password    = "TEMP",
                    IsMainUser  = false,
                    UserType = UserType.User,
                    AccountID   = message.User.AccountId,
                    Username    = message.User.UserName
                };
            }
            else
            {
                // Loads the user together with each link's database so link ids can be compared
                // below; Single throws if no user has this id.
                userIdentityToEdit = _UnitOfWork.User.IncludeOptimizedByPath("UserDatabase.DB").Where(a => a.ID == message.User.Id).Single();
            }

            var destinationDatabases = _UnitOfWork.Database.FindWhere(d => message.User.Databases.Contains(d.ID));

            // Walks from the end so that indexes still to be visited stay valid if removing a link
            // shrinks the collection.
            for (int i = userIdentityToEdit.UserDatabase.Count - 1; i >= 0; i--)
            {
                // A null list removes every link; with links {1,2} and requested {2,3}, link 1 is
                // removed here.
                if (message.User.Databases == null || !message.User.Databases.Contains(userIdentityToEdit.UserDatabase[i].DB.ID))
                {
                    _UnitOfWork.UserDatabase.Remove(userIdentityToEdit.UserDatabase[i]);
                }               
            }

            if (message.User.Databases != null)
            {
                foreach (var item in message.User.Databases)
                {
                    // Links whose database is not loaded are skipped in this check; in the example
                    // above id 3 is not linked, so it is added.
                    if (!userIdentityToEdit.UserDatabase.Where(d => d.DB != null).Any(d => d.DB.ID == item))
                    {
                        // Single throws if the requested id was not among the databases found for
                        // the request.
                        userIdentityToEdit.UserDatabase.Add(new UserDatabase() { DatabaseID = destinationDatabases.Single(d => d.ID == item).ID });
                    }
                }
            }

            _UnitOfWork.User.Update(userIdentityToEdit);
            await _UnitOfWork.CommitAsync();
        }
    }
}
