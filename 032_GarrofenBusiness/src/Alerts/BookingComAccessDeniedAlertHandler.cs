/*
 * Turns failed Booking.com sync events into one open connection-failure alert per object.
 * CanHandle accepts availability, price or promotion sync-completed events whose connection id
 * equals the Booking.com channel and whose message contains a known error fragment. HandleAsync
 * checks that again and then looks for an open alert (DeletedOn null) for the object. An identical
 * message changes nothing, a different message overwrites the old one, and no alert at all leads
 * to a new one tagged with the Booking.com module. Changes are saved only in the last two cases.
 */
using System.Linq;
using System.Threading.Tasks;
using System;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Events;
using Garrofen.Models;

namespace Garrofen.Business.Alerts
{
    internal class BookingComAccessDeniedAlertHandler : IHandleAlertEvent
    {
        private readonly IUnitOfWorkCore _unitOfWork;
        /// <summary>
        /// Known error fragments; a message qualifies if it contains any one of them, with
        /// case-sensitive matching, and failures with other texts are left to other handlers.
        /// </summary>
        private string[] Messages = new string[]{"access denied while trying to change hotel",
                                                "updating is not enabled for rate",
                                                "doesn't match hotel",
                                                "room with InvTypeCode",
                                                "Price is too high",
                                                "support occupancy based pricing for rate id",
                                                "supplied number of guests",
                                                "because the room has a max occupancy of",
                                                "not found for InvTypeCode",
                                                "Refusing to update LOS prices as rate",
                                                "Synchronisatie voor accommodatie die niet online",
                                                "attribute has wrong format",
                                                "is not active"};

        public BookingComAccessDeniedAlertHandler(IUnitOfWorkCore unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public bool CanHandle(GarrofenEvent garrofenEvent)
        {
            // IsSuccess is never read here, so the decision rests only on the connection id and
            // the message text.
            if (garrofenEvent.EventType == EventType.AvailabilitySyncCompleted ||
                garrofenEvent.EventType == EventType.PriceSyncCompleted ||
                garrofenEvent.EventType == EventType.PromotionSyncCompleted)
            {
                if (IsBookingComAlert(garrofenEvent.CustomProperties))
                {
                    return HasMatchingErrorMessage(garrofenEvent.CustomProperties);
                }
            }
            return false;
        }

        public async Task HandleAsync(GarrofenEvent garrofenEvent)
        {
            if (!CanHandle(garrofenEvent))
            {
                return;
            }

            // int.Parse throws if the ObjectId property is missing or not numeric.
            var objectId = int.Parse(garrofenEvent.CustomProperties[CustomPropertyNames.ObjectId]);
            // Only the first open connection-failure alert for the object is looked at.
            var existingAlert = _unitOfWork.Alert.FirstOrDefault(a =>
                    a.AlertType == (int)Garrofen.Business.Interfaces.Models.AlertType.BookingComConnectionFailure && a.DeletedOn == null && a.ObjectID == objectId);

            // CanHandle has already required the Message key, so this indexer finds it.
            if (existingAlert != null && existingAlert.Message == garrofenEvent.CustomProperties[CustomPropertyNames.Message])
            {
                // same alert. no action needed
                return;
            }

            if (existingAlert != null)
            {
                // alert message changed
                existingAlert.Message = garrofenEvent.CustomProperties[CustomPropertyNames.Message];
                _unitOfWork.Alert.Update(existingAlert);
            }
            else
            {
                garrofenEvent.CustomProperties.TryGetValue(CustomPropertyNames.Message, out string message);
                //insert new alert
                GarrofenModule? module = GarrofenModule.BookingCom;
                
                // CreatedOn uses local time, and Module is always Booking.com for alerts this
                // handler creates.
                _unitOfWork.Alert.Add(new Alert
                {
                    AlertType = (int)Garrofen.Business.Interfaces.Models.AlertType.BookingComConnectionFailure,
                    CreatedOn = DateTime.Now,
                    ObjectID = objectId,
                    Message = message, 
                    Module = (int?)module
                });
            }
            await _unitOfWork.SaveChangesAsync();
        }

        private bool HasMatchingErrorMessage(System.Collections.Generic.IDictionary<string, string> properties)
        {
            var resultMessage = properties.TryGetValue(CustomPropertyNames.Message, out string message);

            // The && makes sure Contains runs only when the key was found; e.g. "...: Price is too
            // high for room" matches the "Price is too high" fragment.
            return resultMessage && Messages.Any(x => message.Contains(x));
        }
        private bool IsBookingComAlert(System.Collections.Generic.IDictionary<string, string> properties)
        {
            properties.TryGetValue(CustomPropertyNames.ConnectionId, out string connectionId);
            // A missing or non-numeric connection id parses to 0, which is then compared with the
            // Booking.com channel value.
            int.TryParse(connectionId, out int connectionIdValue);
            return connectionIdValue == (int)Garrofen.Data.Models.ChannelType.BookingCom;
        }
    }
}
