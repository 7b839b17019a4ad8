/*
 * Lets the asynchronous dispatcher path answer FetchUsersRequest by running the synchronous
 * FetchUsersHandler on the calling thread and returning a completed task.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// The asynchronous entry of FetchUsersHandler.
    /// </summary>
    public class FetchUsersAsyncHandler : IHandleAsync<FetchUsersRequest, List<UserDto>>
    {
        private readonly IServicesUnitOfWork _unitOfWork;

        public FetchUsersAsyncHandler(IServicesUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public Task<List<UserDto>> Handle(FetchUsersRequest message)
        {
            // The inner handler shares this unit of work, so it queries the same context.
            return Task.FromResult(new FetchUsersHandler(_unitOfWork).Handle(message));
        }
    }
}
