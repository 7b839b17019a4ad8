/*
 * Maps an alert type to its message parser: Booking.com connection failures and accommodation
 * access sync failures get dedicated parsers, and every other type gets the pass-through default.
 * Each call returns a new instance.
 */
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Alerts.Parsers
{
    class MessageParserFactory : IMessageParserFactory
    {
        public IAlertMessageParser Create(AlertType type)
        {
            if (type == AlertType.BookingComConnectionFailure)
            {
                return new BookingComAlertParser();
            }
            else if (type == AlertType.AccommodationAccessSyncFailure)
            {
                return new AccommodationAccessSyncParser();
            }
            return new DefaultAlertParser();
        }
    }
}
