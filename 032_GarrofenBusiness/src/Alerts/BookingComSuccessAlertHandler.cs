/*
 * Clears Booking.com connection-failure alerts once a sync reports success. CanHandle accepts
 * availability, price or promotion sync-completed events for the Booking.com connection whose
 * IsSuccess property parses as true. HandleAsync then soft-deletes every open alert for the object
 * by stamping DeletedOn, and saves only when at least one alert was found.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using System;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Interfaces;
using Garrofen.Events;
using Garrofen.Models;

namespace Garrofen.Business.Alerts
{
    internal class BookingComSuccessAlertHandler : IHandleAlertEvent
    {
        private readonly IUnitOfWorkCore _unitOfWork;

        public BookingComSuccessAlertHandler(IUnitOfWorkCore unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public bool CanHandle(GarrofenEvent garrofenEvent)
        {
            if (garrofenEvent.EventType == EventType.AvailabilitySyncCompleted || 
                garrofenEvent.EventType == EventType.PriceSyncCompleted || 
                garrofenEvent.EventType == EventType.PromotionSyncCompleted)
            {
                if (IsBookingComAlert(garrofenEvent.CustomProperties))
                {
                    return IsSuccess(garrofenEvent.CustomProperties);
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
            // Loads all open alerts for the object, not just the first, so any duplicates are
            // cleared together.
            var existingAlert = await _unitOfWork.Alert
                .FindWhere(a => a.AlertType == (int)AlertType.BookingComConnectionFailure && a.DeletedOn == null &&
                                a.ObjectID == objectId)
                .ToListAsync();



            if (existingAlert != null && existingAlert.Count > 0)
            {
                // Soft delete: the rows stay and are only stamped with the local time.
                existingAlert.ForEach(a => a.DeletedOn = DateTime.Now);
                _unitOfWork.Alert.UpdateAll(existingAlert);
                await _unitOfWork.SaveChangesAsync();
            }
        }

        private bool IsSuccess(IDictionary<string, string> properties)
        {
            properties.TryGetValue(CustomPropertyNames.IsSuccess, out string isSuccess);
            // The parse ignores case, e.g. "True" or "true"; a missing or unparseable value yields
            // false, so the event is not handled.
            bool.TryParse(isSuccess, out bool isSuccessValue);
            return isSuccessValue;
        }

        private bool IsBookingComAlert(IDictionary<string, string> properties)
        {
            properties.TryGetValue(CustomPropertyNames.ConnectionId, out string connectionId);
            int.TryParse(connectionId, out int connectionIdValue);
            return connectionIdValue == (int)Garrofen.Data.Models.ChannelType.BookingCom;
        }
    }
}
