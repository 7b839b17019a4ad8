/*
 * Booking.com pricing models and the kinds of date a selection can go by, both numbered from 0 by
 * position.
 */
namespace Garrofen.Business.Interfaces
{
    public enum BookingComPricingModel
    {
        Standard,
        OBP,
        LOS
    }

    public enum DateType
    {
        StayDate,
        BookDate,
        ArrivalDate,
        DepartureDate,
        InvoiceDate
    }
}
