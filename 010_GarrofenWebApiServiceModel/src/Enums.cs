/*
 * Enumerations shared by the service-model DTOs, each member with an explicit integer value. The
 * explicit values keep each member's number fixed even if members are added or reordered. Value 0
 * is what a non-nullable property of the enum type holds when left unset, so the member at 0 is
 * the default everywhere these enums are used.
 */
namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>
    /// AccommodationViewModel.AccommodationAvailability is non-nullable, so an accommodation whose
    /// availability is never set reads None (0).
    /// </summary>
    public enum AccommodationAvailabilityViewModel
    {
        None = 0,
        Available = 1,
        NotAvailable = 2,
        NotClean = 3
    }

    /// <summary>
    /// ArrangementViewModel.PriceType is not nullable, so an arrangement whose type is never set
    /// reads as Discount (0).
    /// </summary>
    public enum ArrangementPriceType
    {
        Discount = 0,
        FixedPrice = 1,
        FixedTotalPrice = 2
    }

    /// <summary>
    /// An unset property of this type reads None (0), which is not any of the four actions.
    /// </summary>
    public enum CrudActionViewModel
    {
        None = 0,
        Create = 1,
        Read = 2,
        Update = 3,
        Delete = 4
    }

    public enum CustomerType
    {
        Customer = 0,
        Owner = 1
    }

    public enum DocumentGenerateType
    {
        Print = 0,
        Preview = 1
    }

    public enum DocumentType
    {
        Document = 0,
        Letter = 1
    }

    /// <summary>
    /// Values run without gaps from 0 to 27. ExtraCostViewModel.Type is not nullable, so an extra
    /// cost whose type is never set is treated as Manual (0).
    /// </summary>
    public enum ExtraCostType
    {
        Manual = 0,
        PerReservation = 1,
        PerAccommodation = 2,
        PerPerson = 3,
        PerDay = 4,
        PerPersonPerDay = 5,
        PercentageOfRent = 6,
        PerAdult = 7,
        PerChild = 8,
        PerBaby = 9,
        PerAdultPerDay = 10,
        PerChildPerDay = 11,
        PerBabyPerDay = 12,
        PerSenior = 13,
        PerSeniorPerDay = 14,
        PerPet = 15,
        PerPetPerDay = 16,
        PerObject = 17,
        PerAccommodationPerDay = 18,
        PerXDays = 19,
        PerPersonPerXDays = 20,
        PerAdultPerXDays = 21,
        PerChildPerXDays = 22,
        PerBabyPerXDays = 23,
        PerSeniorPerXDays = 24,
        PerPetPerXDays = 25,
        PerAccommodationPerXDays = 26,
        ManualPerDay = 27
    }

    public enum FeatureTypeViewModel
    {
        Boolean = 0,
        Integer = 1,
        Decimal = 2,
        Currency = 3,
        Text = 4
    }

    public enum FlagType
    {
        Normal = 0,
        Checkered = 1
    }

    /// <summary>
    /// An unset Gender on TravelerViewModel reads Unknown (0).
    /// </summary>
    public enum GenderViewModel
    {
        Unknown = 0,
        Female = 1,
        Male = 2
    }

    /// <summary>
    /// TravelerViewModel.IdCardType is declared nullable, so a missing document type stays null and
    /// is not mistaken for IdCard (0).
    /// </summary>
    public enum IdCardTypeViewModel
    {
        IdCard = 0,
        Passport = 1,
        Other = 2,
        DriversLicense = 3,
        ResidencePermit = 4
    }

    public enum InboxItemTypeViewModel
    {
        None = 0,
        ReservationStatusDownload = 1,
        ReservationStatusError = 2,
        ReservationStatusProcessFailed = 3,
        ReservationAcceptedByOwner = 4,
        ReservationDeclinedByOwner = 5
    }

    public enum IncludedInRentType
    {
        NotIncluded = 0,
        AddToRent = 1,
        SubtractFromRent = 2
    }

    public enum LetterLayoutType
    {
        WithReservation = 0,
        WithCustomer = 1
    }

    public enum MetaFieldTypeViewModel
    {
        FoundThrough = 0,
        OwnTag = 1,
        Source = 2,
        FreeField1 = 3,
        FreeField2 = 4,
        FreeField3 = 5,
        FreeField4 = 6,
        FreeField5 = 7
    }

    /// <summary>
    /// Values 0 to 3 carry the same names as in ReservationStatusViewModel. From 4 on the lists
    /// differ: Order here, Block there. Casting an int from one enum to the other therefore keeps
    /// its meaning only for 0 to 3.
    /// </summary>
    public enum ReservationLayoutType
    {
        Booking = 0,
        Confirmation = 1,
        Invoice = 2,
        Cancellation = 3,
        Order = 4,
        InvoiceOrder = 5,
        FinalSettlement = 6,
        CollectiveInvoice = 7
    }

    /// <summary>
    /// Values run without gaps from 0 to 17. ReservationViewModel.Status is non-nullable, so an
    /// unset status reads Booking (0).
    /// </summary>
    public enum ReservationStatusViewModel
    {
        Booking = 0,
        Confirmation = 1,
        Invoice = 2,
        Cancellation = 3,
        Block = 4,
        Error = 5,
        WithoutAccommodation = 6,
        Downloaded = 7,
        CancelledInvoice = 8,
        AdditionalOrder = 9,
        AdditionalInvoice = 10,
        FinalSettlement = 11,
        Credited = 12,
        CreditedInvoice = 13,
        CancellationInvoice = 14,
        CollectiveInvoice = 15,
        PartialInvoice = 16,
        CreditedCollectiveInvoice = 17
    }

    public enum SortDirection
    {
        Ascending = 0,
        Descending = 1
    }

    public enum Weekend
    {
        SatSun = 0,
        FriSat = 1,
        FriSatSun = 2
    }
}
