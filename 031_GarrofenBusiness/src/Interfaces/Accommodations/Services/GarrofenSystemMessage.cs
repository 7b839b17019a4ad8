/*
 * Names the events that can be logged as system messages: actions a user takes on a reservation,
 * its documents, payments and guest check-in or check-out, plus two actions taken by the system
 * itself. Each member has a fixed int value, running from 0 to 15 with no gaps. Each member also
 * carries a DescriptionAttribute with Dutch display text, which callers can read back by
 * reflection through System.ComponentModel. For example, casting 9 gives UserAddedPayment.
 */
using System.ComponentModel;

namespace Garrofen.Business.Interfaces.Accommodations.Services
{
    /// <summary>
    /// The explicit values tie each member to its number whatever its position in the source, so a
    /// new member should take an unused value such as 16.
    /// </summary>
    public enum GarrofenSystemMessage : int
    {
        [Description("Gebruiker heeft een nieuwe reservering geplaatst")]
        UserAddedReservation = 0,

        [Description("Gebruiker heeft de reservering bevestiging afgedrukt")]
        UserPrintConfirmation = 1,

        [Description("Gebruiker heeft de factuur afgedrukt")]
        UserPrintInvoice = 2,

        [Description("Gebruiker heeft de annulering afgedrukt")]
        UserPrintCancellation = 3,

        [Description("Gebruiker heeft de brief afgedrukt")]
        UserPrintLetter = 4,

        [Description("Gebruiker heeft de reservering bevestiging gemaild")]
        UserSendConfirmation = 5,

        [Description("Gebruiker heeft de factuur gemaild")]
        UserSendInvoice = 6,

        [Description("Gebruiker heeft de annulering gemaild")]
        UserSendCancellation = 7,

        [Description("Gebruiker heeft de brief gemaild")]
        UserSendLetter = 8,

        [Description("Gebruiker heeft een betaling toegevoegd")]
        UserAddedPayment = 9,

        [Description("Gebruiker heeft een betaling gewijzigd")]
        UserChangedPayment = 10,

        [Description("Gebruiker heeft een betaling verwijderd")]
        UserRemovedPayment = 11,

        [Description("Gebruiker heeft de bezoeker ingecheckt")]
        UserCheckin = 12,

        [Description("Gebruiker heeft de bezoeker uitgecheckt")]
        UserCheckOut = 13,

        [Description("Systeem heeft een takt uitgevoerd")]
        SystemExecutedTask = 14,

        [Description("Systeem heeft een betaling toegevoegd")]
        SystemAddedPayment = 15
    }
}
