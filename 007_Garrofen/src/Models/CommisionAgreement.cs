/*
 * Holds one commission agreement's settings for the end invoice, prepayment, VAT and commission as
 * plain properties with no logic of its own; any choice between percentages or use of the VAT
 * flags happens where the agreement is read.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Interfaces;

namespace Garrofen.Models
{
    /// <summary>
    /// Commission agreement with an owner: how the end invoice is made and which commission
    /// percentages apply (per stay kind where set, else CommissionPercentage).
    /// </summary>
    public class CommisionAgreement : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        /// <summary>
        /// IsDeleted is a nullable DateTime, not a bool, despite its name.
        /// </summary>
        public DateTime? IsDeleted { get; set; }
        public EndInvoicePeriod EndInvoicePeriod { get; set; }
        public EndInvoiceSettleOn EndInvoiceSettleOn { get; set; }
        public bool IncludeCancellations { get; set; }
        public bool CalculatePrePayment { get; set; }
        public decimal PrepaymentPercentage { get; set; }
        public string PrePaymentLedgerCode { get; set; }
        /// <summary>
        /// VatCommission is an int, unlike the decimal percentages below.
        /// </summary>
        public int VatCommission { get; set; }
        public string CommissionLedgerCode { get; set; }
        public bool CalculateOverExcludingVat { get; set; }
        public bool CalculatedCommissionIsExcludingVat { get; set; }
        /// <summary>
        /// Not nullable, so it is always present as the fallback whenever the matching
        /// per-stay-kind percentage below is null.
        /// </summary>
        public decimal CommissionPercentage { get; set; }
        public decimal? CommissionPercentageWeek { get; set; }
        public decimal? CommissionPercentageWeekendShort { get; set; }
        public decimal? CommissionPercentageWeekend { get; set; }
        public decimal? CommissionPercentageMidweek { get; set; }
        public decimal? CommissionPercentageReturningCustomer { get; set; }
    }
}
