/*
 * Names alert kinds, with Unknown as the zero default value.
 */
namespace Garrofen.Business.Interfaces.Models;

public enum AlertType
{
    Unknown,
    BookingComConnectionFailure,
    BookkeepingSyncFailure,
    AccommodationAccessSyncFailure,
    AirbnbConnectionFailure
}
