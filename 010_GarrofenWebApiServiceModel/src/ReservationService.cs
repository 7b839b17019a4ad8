/*
 * Data shapes for a reservation as it passes through the service layer. ReservationViewModel holds
 * header data, dates, guest counts, customer fields and amounts. It nests accommodations,
 * arrangements, extra costs, payments, invoice lines and a tour operator. It also refers to its
 * own type, so one reservation can carry further whole reservations. ExtraCostViewModel draws in
 * VatViewModel, ExtraCostPriceViewModel and ExtraCostDescription. Every member is a plain
 * auto-property with no logic or validation.
 */
namespace Garrofen.Web.Api.ServiceModel
{
    using System;
    using System.Collections.Generic;

    public class ReservationViewModel
    {
        public int Id { get; set; }

        public int? Number { get; set; }

        public DateTime? BookingDate { get; set; }

        public int? InvoiceNumber { get; set; }

        public string Text { get; set; }

        public bool IsBlocked { get; set; }

        /// <summary>
        /// StartDate and EndDate are non-nullable, so when left unset they read DateTime.MinValue
        /// rather than null.
        /// </summary>
        public DateTime StartDate { get; set; }

        public DateTime EndDate { get; set; }

        /// <summary>
        /// ReservationStatusId is carried next to the Status enum. Nothing in this type ties the
        /// two together, so each is only as current as the code that filled it.
        /// </summary>
        public int ReservationStatusId { get; set; }

        public ReservationStatusViewModel Status { get; set; }

        public string ReservationStatusColor { get; set; }

        public int? AccommodationId { get; set; }

        public int? AccommodationGroupId { get; set; }

        /// <summary>
        /// The elements are int?, so the sequence may hold null entries among the ids, and readers
        /// that expect plain ints have to handle them.
        /// </summary>
        public IEnumerable<int?> BookedAccommodationIds { get; set; }

        public decimal? TotalAmount { get; set; }

        public decimal? ProvisionAmount { get; set; }

        public decimal? AmountPayed { get; set; }

        public decimal? TotalAmountExcludingTax { get; set; }

        public decimal? TotalAmountTaxHigh { get; set; }

        public decimal? TotalAmountTaxLow { get; set; }

        public decimal? TotalAmountTaxOther { get; set; }

        public decimal? TotalAmountTaxZero { get; set; }

        public DateTime? PaymentDate { get; set; }

        public DateTime? PrePaymentDate { get; set; }

        public decimal? PrePaymentAmount { get; set; }

        public bool IsCheckedIn { get; set; }

        public DateTime? CheckedInTime { get; set; }

        public bool IsCheckedOut { get; set; }

        public DateTime? CheckedOutTime { get; set; }

        public int? NumberOfGuests { get; set; }

        /// <summary>
        /// Adults is a plain int while the other guest counts are nullable. An unset Adults
        /// therefore reads 0, but an unset Children, Babies, Youths, Seniors or Pets reads null.
        /// </summary>
        public int Adults { get; set; }

        public int? Children { get; set; }

        public int? Babies { get; set; }

        public int? Youths { get; set; }

        public int? Seniors { get; set; }

        public int? Pets { get; set; }

        public int CustomerId { get; set; }

        /// <summary>
        /// Non-nullable, so an unset customer type reads Customer (0).
        /// </summary>
        public CustomerType CustomerType { get; set; }

        public string CustomerAlert { get; set; }

        public bool IsBlockedByOtherReservation { get; set; }

        public string Color { get; set; } // is een string en dus hex value

        public string ReservationStatusTextColor { get; set; }

        public string FlagColor { get; set; }

        public FlagType FlagType { get; set; }

        public string EmailAddress { get; set; }

        public string PhoneNumber { get; set; }

        public string CustomerSalutation { get; set; }

        public string CustomerFirstName { get; set; }

        public string CustomerMiddleName { get; set; }

        public string CustomerLastName { get; set; }

        public string CountryCode { get; set; }

        public CustomerViewModel Customer { get; set; }

        public CustomerViewModel InvoiceCustomer { get; set; }

        /// <summary>
        /// AlternativeArrivals, AlternativeDepartures, Cancellation and ExtraInvoices all hold
        /// ReservationViewModel instances. Each nested reservation can in turn carry its own
        /// collections.
        /// </summary>
        public IEnumerable<ReservationViewModel> AlternativeArrivals { get; set; }

        public IEnumerable<ReservationViewModel> AlternativeDepartures { get; set; }

        public IEnumerable<ArrangementViewModel> Arrangements { get; set; }

        public IEnumerable<AccommodationViewModel> Accommodations { get; set; }

        public IEnumerable<ExtraCostViewModel> ExtraCosts { get; set; }

        /// <summary>
        /// InformationalLines uses ExtraCostViewModel items, unlike InformationalLine further down,
        /// which uses InformationalLineViewModel.
        /// </summary>
        public IEnumerable<ExtraCostViewModel> InformationalLines { get; set; }

        public IEnumerable<PaymentViewModel> Payments { get; set; }

        public IEnumerable<AccommodationViewModel> AccommodationsBlockedByReservation { get; set; }

        public TouroperatorViewModel Touroperator { get; set; }

        public string ExternalReservationNumber { get; set; }

        public string Memo { get; set; }

        public string MemoInternal { get; set; }

        public string Source { get; set; }

        public string OwnTag { get; set; }

        public string FoundThrough { get; set; }

        public string FreeField1 { get; set; }

        public string FreeField2 { get; set; }

        public string FreeField3 { get; set; }

        public string FreeField4 { get; set; }

        public string FreeField5 { get; set; }

        public ReservationViewModel Cancellation { get; set; }

        public int? SourceReservationId { get; set; }

        public string HasBeenIncludedInOwnerInvoice { get; set; }

        public IEnumerable<InvoiceLineViewModel> InvoiceLines { get; set; }

        /// <summary>
        /// The name is singular but this is a sequence of InformationalLineViewModel, distinct from
        /// InformationalLines above.
        /// </summary>
        public IEnumerable<InformationalLineViewModel> InformationalLine { get; set; }

        public DateTime? InvoiceDate { get; set; }

        public DateTime? InvoiceExpirationDate { get; set; }

        /// <summary>
        /// Non-nullable, so when not filled it reads 0 and cannot be told apart from a real zero
        /// balance.
        /// </summary>
        public decimal AmountOutstanding { get; set; }

        public bool? HasPossibleArrangements { get; set; }

        public bool ShouldSendInvoiceToOtherCustomer { get; set; }

        public IEnumerable<ReservationViewModel> ExtraInvoices { get; set; }

        public decimal? PayOnArrival { get; set; }
    }

    /// <summary>
    /// InvoiceLineViewModel and InformationalLineViewModel declare the same five members, but as
    /// separate types neither can be assigned to the other.
    /// </summary>
    public class InvoiceLineViewModel
    {
        public string Description { get; set; }

        public decimal Total { get; set; }

        public decimal? Amount { get; set; }

        public decimal? UnitPrice { get; set; }

        public int RowNumber { get; set; }
    }

    public class InformationalLineViewModel
    {
        public string Description { get; set; }

        public decimal Total { get; set; }

        public decimal? Amount { get; set; }

        public decimal? UnitPrice { get; set; }

        public int RowNumber { get; set; }
    }

    /// <summary>
    /// Type and IncludedInRentType are non-nullable enums, so an extra cost whose enums are never
    /// set reads as Manual and NotIncluded, the members at 0.
    /// </summary>
    public class ExtraCostViewModel
    {
        public int? Id { get; set; }

        public int RowNumber { get; set; }

        public bool IsLocked { get; set; }

        public string Text { get; set; }

        public string Code { get; set; }

        public string Description { get; set; }

        public decimal? Amount { get; set; }

        public decimal? Price { get; set; }

        public decimal? Nights { get; set; }

        /// <summary>
        /// Total is a plain decimal next to the nullable Amount, Price and Nights. Nothing in this
        /// type computes Total from them.
        /// </summary>
        public decimal Total { get; set; }

        public DateTime? From { get; set; }

        public DateTime? Until { get; set; }

        public ExtraCostType Type { get; set; }

        public IEnumerable<ExtraCostDescription> Descriptions { get; set; }

        public string Group { get; set; }

        public string Unit { get; set; }

        public bool IsAutoAdded { get; set; }

        public VatViewModel Vat { get; set; }

        public int? LedgerAccountNumber { get; set; }

        public decimal? DiscountPercentage { get; set; }

        public bool CalculateIncludingVat { get; set; }

        public decimal? TotalExcludingVat { get; set; }

        public decimal? VatPercentage { get; set; }

        public IncludedInRentType IncludedInRentType { get; set; }

        // ExtraCostViewModel komt uit Configuration waarvan je alleen id nodig hebt
        public IEnumerable<int> LinkedAccommodationIds { get; set; }

        public IEnumerable<ExtraCostPriceViewModel> ExtraCostPrices { get; set; }
    }

    /// <summary>
    /// Percentage is non-nullable, so a VAT entry whose percentage is never set reads 0.
    /// </summary>
    public class VatViewModel
    {
        public int Id { get; set; }

        public string Name { get; set; }

        public decimal Percentage { get; set; }

        public int? LedgerAccountNumber { get; set; }
    }

    /// <summary>
    /// From is required but Until is nullable, so a price row can be held without an end date.
    /// </summary>
    public class ExtraCostPriceViewModel
    {
        public int Id { get; set; }

        public int ExtraKosten { get; set; }

        public DateTime From { get; set; }

        public DateTime? Until { get; set; }

        public bool TakePriceIfIntersects { get; set; }

        public decimal Price { get; set; }
    }

    public class ExtraCostDescription
    {
        public int Id { get; set; }

        public int LanguageId { get; set; }

        public string Name { get; set; }

        public string Description { get; set; }
    }

    /// <summary>
    /// Id and PaymentMethodId are nullable, and PaymentMethod can carry the full method next to its
    /// id. Amount and Date are non-nullable, so when unset they read 0 and DateTime.MinValue.
    /// </summary>
    public class PaymentViewModel
    {
        public int? Id { get; set; }

        public decimal Amount { get; set; }

        public int? PaymentMethodId { get; set; }

        public PaymentMethodViewModel PaymentMethod { get; set; }

        public string Reference { get; set; }

        public DateTime Date { get; set; }

        public int? JournaalPostId { get; set; }
    }

    public class TouroperatorViewModel
    {
        public int? Id { get; set; }

        public string Name { get; set; }

        public string Address { get; set; }

        public string PostalCode { get; set; }

        public string City { get; set; }

        public CountryViewModel Country { get; set; }

        /// <summary>
        /// A string here, unlike the int? Number on ReservationViewModel, so non-numeric
        /// reservation numbers fit.
        /// </summary>
        public string ReservationNumber { get; set; }

        public decimal? ProvisionAmount { get; set; }

        public decimal? ProvisionPercentage { get; set; }
    }
}
