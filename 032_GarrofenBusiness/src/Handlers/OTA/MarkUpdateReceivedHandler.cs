/*
 * Marks an update as received by clearing the Guid on the referenced guest row and committing the
 * change. It returns true when that happens and false for any other update type.
 */
using System.Threading.Tasks;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.OTA
{
    public class MarkUpdateReceivedHandler : IHandleAsync<MarkUpdateReceived, bool>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;

        public MarkUpdateReceivedHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(this.GetType());
        }

        public async Task<bool> Handle(MarkUpdateReceived message)
        {
            switch (message.UpdateType)
            {
                // Only the exact string "Guest" is handled. Any other value, including null, falls
                // through to false and nothing is written.
                case "Guest":
                    var guest = _unitOfWork.Klant.FindById(message.Id);
                    guest.Guid = null;
                    _unitOfWork.Klant.Update(guest);
                    await _unitOfWork.CommitAsync();
                    return true;
            }
            return false;
        }
    }
}
