/*
 * Rewrites raw Booking.com sync errors as Dutch user messages that all share a prefix saying that
 * sending prices to Booking.com failed. Fixed substrings are tested in order, and the first hit
 * picks a regex whose named groups fill a template. Unrecognised messages are appended as they
 * are. The order matters, since the room and rate "not active" texts share a fragment and the room
 * case is tested first.
 */
using Garrofen.Business.Alerts;
using System;
using System.Text;
using System.Linq;
using System.Text.RegularExpressions;

namespace Garrofen.Business.Alerts.Parsers
{
    class BookingComAlertParser : IAlertMessageParser
    {
        /// <summary>
        /// Named groups feed the templates; e.g. "Sync: access denied while trying to change hotel
        /// '12345'" captures code 12345 through BOOKING_ACCESS_DENIED.
        /// </summary>
        private const string BOOKING_PRICE_OCCUPANCY = @"(?<sync>.*): Did not set price to (?<price>\d+) on date (?<date>\d{4}-\d{2}-\d{2}) for Room '(?<room>.*)' and Rate Category '(?<rate>.*)' and occupancy (?<garrofenOccupancy>\d+) because the room has a max occupancy of (?<bookingOccupancy>\d+).";
        private const string BOOKING_ACCESS_DENIED = @"(?<sync>.*): access denied while trying to change hotel '(?<code>\d+)'";
        private const string BOOKING_INVALID_RATEPLAN = @"(?<sync>.*): RatePlanCode '(?<rate>\d+)' not found for InvTypeCode '(?<code>\d+)'";
        private const string BOOKING_INACTIVE_ROOMCODE = @"(?<sync>.*): room with InvTypeCode '(?<code>\d+)' is not active";
        private const string BOOKING_INACTIVE_RATECODE = @"(?<sync>.*): Rate '(?<rate>\d+)' is not active";
        private const string BOOKING_INVALID_RATECODE = @"(?<sync>.*): RatePlanCode attribute has wrong format: value '(?<rate>.*)' is not a a non-negative integer(?<rest>.*)";

        public string TranslateToUserFiendlyMessage(string alertMessage, int? objectId)
        {
            StringBuilder messageBuilder = new StringBuilder();
            messageBuilder.Append("Versturen prijzen naar Booking.com mislukt: ");

            if (alertMessage.Contains("because the room has a max occupancy of"))
            {
                // matches[0] requires the regex to match once the substring test passes; a message
                // that has the substring but another layout throws here.
                MatchCollection matches = Regex.Matches(alertMessage, BOOKING_PRICE_OCCUPANCY);
                messageBuilder.AppendFormat("accommodatie {0} staat in Garrofen op {1} en in Booking.com op {2} personen. Dit moet overeenkomen.",
                    matches[0].Groups["room"].Value, matches[0].Groups["garrofenOccupancy"].Value, matches[0].Groups["bookingOccupancy"].Value);
            }
            else if (alertMessage.Contains("access denied while trying to change hotel"))
            {
                MatchCollection matches = Regex.Matches(alertMessage, BOOKING_ACCESS_DENIED);
                messageBuilder.AppendFormat("Toegang geweigerd voor synchronisatie met hotelcode '{0}'. Stel Garrofen in als Connectivity provider in het extranet van Booking.com.",
                    matches[0].Groups["code"].Value);
            }
            else if (alertMessage.Contains("not found for InvTypeCode"))
            {
                MatchCollection matches = Regex.Matches(alertMessage, BOOKING_INVALID_RATEPLAN);
                messageBuilder.AppendFormat("Het ingestelde rateplancode '{0}' is incorrect voor hotelcode '{1}'. Neem contact op met Garrofen.",
                    matches[0].Groups["rate"].Value, matches[0].Groups["code"].Value);
            }
            else if (alertMessage.Contains("RatePlanCode attribute has wrong format"))
            {
                MatchCollection matches = Regex.Matches(alertMessage, BOOKING_INVALID_RATECODE);
                // The template has only {0}, so the second argument is ignored.
                messageBuilder.AppendFormat("Het ingestelde rateplancode '{0}' is ongeldig. Neem contact op met Garrofen.",
                    matches[0].Groups["rate"].Value, matches[0].Groups["code"].Value);
            }
            else if(alertMessage.Contains("' is not active") && alertMessage.Contains("room with InvTypeCode"))
            {
                MatchCollection matches = Regex.Matches(alertMessage, BOOKING_INACTIVE_ROOMCODE);
                messageBuilder.AppendFormat("Het ingestelde hotel '{0}' is niet actief bij Booking.com'. Controleer de instellingen bij Booking.com of neem contact op met Garrofen.",
                   matches[0].Groups["code"].Value);
            }
            else if (alertMessage.Contains("' is not active") && alertMessage.Contains("Rate"))
            {
                MatchCollection matches = Regex.Matches(alertMessage, BOOKING_INACTIVE_RATECODE);

                messageBuilder.AppendFormat("Het rateplan '{0}' is niet actief bij Booking.com'. Controleer de instellingen bij Booking.com of neem contact op met Garrofen.",
                   matches[0].Groups["rate"].Value);
            }
            else
            {
                // Messages that match no pattern still carry the prefix.
                messageBuilder.Append(alertMessage);
            }
            return messageBuilder.ToString();
        }
    }
}
