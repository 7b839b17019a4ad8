/*
 * Looks up one user by ID through FetchUsersHandler.ToDtos, which runs synchronously, and wraps
 * the result in an already completed task.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// One user with the databases it may open; null for an unknown id.
    /// </summary>
    public class FetchUserHandler : IHandleAsync<FetchUserRequest, UserDto>
    {
        private readonly IServicesUnitOfWork _unitOfWork;

        public FetchUserHandler(IServicesUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public Task<UserDto> Handle(FetchUserRequest message)
        {
            // Filtering on ID leaves zero or one row, and FirstOrDefault turns zero rows into
            // null.
            return Task.FromResult(FetchUsersHandler.ToDtos(_unitOfWork, _unitOfWork.User.AsNoTracking().Where(u => u.ID == message.UserId)).FirstOrDefault());
        }
    }
}
