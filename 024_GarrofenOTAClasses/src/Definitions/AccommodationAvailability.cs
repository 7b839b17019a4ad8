/*
 * Three availability states; None, value 0, is the default for an unset value.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    public enum AccommodationAvailability
    {
        None = 0,
        Available,
        NotAvailable
    }
}
