/*
 * Keeps one open bookkeeping-sync failure alert per object in step with reservation-bookkeeping
 * results. HandleAsync skips ids that are non-numeric or 0 and then looks up the first open alert.
 * A success soft-deletes that alert and a failure overwrites its message. A failure with no alert
 * creates one unless the message is one of two suppressed texts, and the alert gets the Exact
 * module when the connection is "Exact". A single save at the end covers whichever branch ran.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Events;
using Garrofen.Models;

namespace Garrofen.Business.Alerts.Handlers
{
    internal class BookkeepingSyncAlertHandler : IHandleAlertEvent
    {
        private readonly IUnitOfWorkCore _unitOfWork;

        public BookkeepingSyncAlertHandler(IUnitOfWorkCore unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public bool CanHandle(GarrofenEvent garrofenBaseEvent)
        {
            // Selection is by subject only; event type and connection are not checked.
            return garrofenBaseEvent.Subject == GarrofenSubjects.ReservationBookkeeping;
        }

        public async Task HandleAsync(GarrofenEvent garrofenBaseEvent)
        {
            // The indexer throws if the ObjectId key is absent, while a non-numeric value just
            // skips the event.
            if (int.TryParse(garrofenBaseEvent.CustomProperties[CustomPropertyNames.ObjectId], out var objectId))
            {
                if(objectId == 0)
                {
                    return;
                }

                var existingAlert = _unitOfWork.Alert.FirstOrDefault(a =>
                    a.AlertType == (int)Garrofen.Business.Interfaces.Models.AlertType.BookkeepingSyncFailure && a.DeletedOn == null && a.ObjectID == objectId);

                // bool.Parse throws unless IsSuccess is present and reads as true or false in any
                // letter case.
                var isSuccess = bool.Parse(garrofenBaseEvent.CustomProperties[CustomPropertyNames.IsSuccess]);

                if (existingAlert != null && isSuccess)
                {
                    existingAlert.DeletedOn = System.DateTime.UtcNow;
                    _unitOfWork.Alert.Update(existingAlert);
                }
                else if (existingAlert != null)
                {
                    // message changed
                    garrofenBaseEvent.CustomProperties.TryGetValue(CustomPropertyNames.Message, out string message);
                    existingAlert.Message = message;
                    _unitOfWork.Alert.Update(existingAlert);
                }
                else if (existingAlert == null && !isSuccess)
                {
                    garrofenBaseEvent.CustomProperties.TryGetValue(CustomPropertyNames.Message, out string message);

                    // Er is een melding binnen gekomen van een mislukte synchronisatie,
                    // maar deze mag niet getoond worden aan de klant
                    if (message.Equals("The given key 'access_token' was not present in the dictionary.")
                        || message.Equals("In gebruik: Boekstuknummer")
                        )
                    {
                        return;
                    }

                    GarrofenModule? module = null;
                    garrofenBaseEvent.CustomProperties.TryGetValue(CustomPropertyNames.ConnectionId, out string connection);
                    // Exact, case-sensitive comparison; any other connection value leaves the
                    // module null.
                    if (connection == "Exact")
                    {
                        module = GarrofenModule.Exact;
                    }

                    _unitOfWork.Alert.Add(new Alert
                    {
                        AlertType = (int)Garrofen.Business.Interfaces.Models.AlertType.BookkeepingSyncFailure,
                        CreatedOn = System.DateTime.UtcNow,
                        Message = message,
                        ObjectID = objectId,
                        Module = (int?)module
                    });
                }

                // Reached by every branch except the early returns, so exactly one save follows
                // each handled event.
                await _unitOfWork.SaveChangesAsync();
            }
        }


    }
}
