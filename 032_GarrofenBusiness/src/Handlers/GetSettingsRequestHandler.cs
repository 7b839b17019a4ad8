/*
 * Returns the first settings row, untracked, through either a synchronous or an asynchronous
 * handler interface, and both give null when the table is empty.
 */
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// The database's settings row as stored (GetSettingsExtendedRequest adds the live figures).
    /// </summary>
    public class GetSettingsRequestHandler : IHandle<GetSettingsRequest, InstellingBase>, IHandleAsync<GetSettingsRequest, InstellingBase>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetSettingsRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// As an explicit implementation, the synchronous version is reached only through IHandle,
        /// while the public Handle is the asynchronous one.
        /// </summary>
        InstellingBase IHandle<GetSettingsRequest, InstellingBase>.Handle(GetSettingsRequest message)
        {
            return _unitOfWork.Instelling.AsNoTracking().FirstOrDefault();
        }

        public async Task<InstellingBase> Handle(GetSettingsRequest message)
        {
            return await _unitOfWork.Instelling.AsNoTracking().FirstOrDefaultAsync();
        }
    }
}
