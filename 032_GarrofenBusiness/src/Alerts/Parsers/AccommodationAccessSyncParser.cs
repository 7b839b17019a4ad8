/*
 * Replaces each "Unauthorized" in an alert message with a Dutch text saying that access was
 * refused because the settings are incorrect; other messages pass through unchanged.
 */
using Garrofen.Business.Alerts;
using System;

namespace Garrofen.Business.Alerts.Parsers
{
    class AccommodationAccessSyncParser : IAlertMessageParser
    {
        public string TranslateToUserFiendlyMessage(string alertMessage, int? objectId)
        {
            if (alertMessage.Contains("Unauthorized"))
            {
                return alertMessage.Replace("Unauthorized", "Toegang geweigerd, instellingen zijn incorrect");
            }

            return alertMessage;
        }
    }
}
