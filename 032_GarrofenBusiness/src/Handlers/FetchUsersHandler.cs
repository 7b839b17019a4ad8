/*
 * Resolves a user name to its accounts, then loads every user of those accounts sorted by name and
 * maps each to a UserDto that lists its databases. FetchUserHandler reuses the same ToDtos
 * mapping.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// The users of the account of the user named UserName, each with the databases it may open.
    /// </summary>
    public class FetchUsersHandler : IHandle<FetchUsersRequest, List<UserDto>>
    {
        private readonly IServicesUnitOfWork _unitOfWork;

        public FetchUsersHandler(IServicesUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public List<UserDto> Handle(FetchUsersRequest message)
        {
            // This is still a query rather than a list, and it becomes a subquery of the next
            // statement. Several users with the name give the users of all their accounts, and no
            // match gives an empty list.
            var accounts = _unitOfWork.User.AsNoTracking().Where(u => u.Username == message.UserName).Select(u => u.AccountID);
            return ToDtos(_unitOfWork, _unitOfWork.User.AsNoTracking().Where(u => accounts.Contains(u.AccountID)).OrderBy(u => u.Username));
        }

        /// <summary>
        /// Projects in the database, materialises the rows, then maps them in memory. Databases and
        /// DatabaseNamesList are filled from one sequence, so equal indexes belong to the same
        /// database.
        /// </summary>
        internal static List<UserDto> ToDtos(IServicesUnitOfWork unitOfWork, IQueryable<UserIdentity> users)
        {
            return users.Select(u => new
                {
                    u.ID, u.AccountID, u.Username, u.UserType,
                    Databases = u.UserDatabase.Select(d => new { d.DatabaseID, d.DB.DisplayName })
                })
                .ToList()
                .Select(u => new UserDto
                {
                    Id = u.ID, AccountId = u.AccountID, UserName = u.Username, UserType = (Interfaces.UserType)(int)u.UserType,
                    Databases = u.Databases.Select(d => d.DatabaseID).ToList(), DatabaseNamesList = u.Databases.Select(d => d.DisplayName).ToList()
                })
                .ToList();
        }
    }
}
