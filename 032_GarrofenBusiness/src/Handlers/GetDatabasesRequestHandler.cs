/*
 * Returns the databases a user may open, as DatabaseDto items. A username ending in the internal
 * domain suffix gets every stored database. Any other name is matched case-insensitively and gets
 * only the databases linked to it through UserDatabase. No password is checked here.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using ServiceStack.Logging;
using System.Data.Entity;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class GetDatabasesRequestHandler : IHandleAsync<GetDatabasesRequest, List<DatabaseDto>>
    {
        private readonly IServicesUnitOfWork _UnitOfWork;
        private readonly ILog _log;

        public GetDatabasesRequestHandler(IServicesUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<List<DatabaseDto>> Handle(GetDatabasesRequest message)
        {
            _log.Info("GetDatabasesRequestHandler");
            // EndsWith is case-sensitive, so only the exact suffix unlocks the full list.
            bool isInternSuperUser = message.UserName.EndsWith("@garrofen.example");
            List<DB> dbs = new List<DB>();
            if (isInternSuperUser)
            {
                var databases = await _UnitOfWork.Database.FindAll().ToListAsync();
                dbs = databases;
            }
            else
            {
                // The path loads each UserDatabase link with its DB. SingleOrDefaultAsync throws
                // if two usernames match once lowered.
                var user = await _UnitOfWork.User.IncludeOptimizedByPath(nameof(UserIdentity.UserDatabase) + "." + nameof(UserDatabase.DB))
                    .Where(u => u.Username.ToLower() == message.UserName.ToLower())
                    .Select(u => u)
                    .SingleOrDefaultAsync();
                // An unknown user gets an empty list, not null.
                if (user == null) return Enumerable.Empty<DatabaseDto>().ToList();
                dbs = user.UserDatabase.Select(udb => udb.DB).ToList();
            }
            return dbs.Select(item => new DatabaseDto
                {
                    Name = item.DatabaseName,
                    Server = item.Server,
                    DisplayName = item.DisplayName,
                    ID = item.ID
                }
            ).ToList();
        }
    }
}
