/*
 * Lists the 46 operations a reservation build can be asked for, New being 0 and UpdateGuestList
 * 45, and marks the type DataContract. Values are numbered by position, so inserting or reordering
 * members shifts the numbers of all that follow wherever they are kept as integers.
 */
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces.Requests.Reservations;

[DataContract]
public enum BuildReservationAction
{
    New,
    ReadById,
    ReadByNumber,
    Update,
    Delete,
    ChangeDeparture,
    ChangeMainGuest,
    ChangeLanguage,
    ChangeAdults,
    ChangeChildren,
    ChangeBabies,
    ChangeSeniors,
    ChangePets,
    ChangeArrival,
    ChangeRowAmount,
    ChangeRowUnitPrice,
    /// <summary>
    /// Accommodation, extra cost and payment rows each have their own Add, Change and Delete
    /// members.
    /// </summary>
    AddAccommodations,
    ChangeAccommodation,
    DeleteAccommodations,
    ChangeRowDates,
    AddExtraCost,
    ChangeExtraCost,
    DeleteExtraCost,
    ChangeRowDiscount,
    AddPayment,
    ChangePayment,
    DeletePayment,
    ChangeRateplan,
    ChangeActions,
    ChangeTouroperator,
    ChangeTouroperatorProvisionAmount,
    ChangeTouroperatorProvisionPercentage,
    Unblock,
    ChangeTravelerDates,
    Block,
    AddArrangement,
    RemoveArrangement,
    ChangeAccommodationLine,
    ChangeInvoiceGuest,
    ChangeYouths,
    DeleteInformationalLine,
    NewAdditionalOrder,
    NewAdditionalInvoice,
    CreateCredit,
    CreateUsingOrderRegelId,
    UpdateGuestList
}
