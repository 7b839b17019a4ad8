/*
 * Carries one invoice across a service boundary: the customer and optional tour operator, the
 * dates and number, money totals split by paid state and VAT, and the lines as InvoiceLine
 * objects. Only members marked DataMember take part in the data contract.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class Invoice
    {

        [DataMember]
        public int Id { get; set; }

        [DataMember]
        public int CustomerId { get; set; }

        /// <summary>
        /// This is nullable, so an invoice can carry no tour operator. CustomerId is a plain int
        /// and defaults to 0 when unset.
        /// </summary>
        [DataMember]
        public int? TourOperatorId { get; set; }

        [DataMember]
        public DateTime InvoiceDate { get; set; }

        [DataMember]
        public int InvoiceNumber { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public decimal Total { get; set; }

        [DataMember]
        public decimal TotalNotPaided { get; set; }

        [DataMember]
        public decimal TotalPaided { get; set; }

        [DataMember]
        public int CreditForInvoiceNumber { get; set; }

        [DataMember]
        public decimal TotalExVat { get; set; }

        [DataMember]
        public decimal TotalVatLow { get; set; }

        [DataMember]
        public decimal TotalExVatHigh { get; set; }

        [DataMember]
        public decimal TotalExVatCustom { get; set; }

        [DataMember]
        public DateTime ExpireDate { get; set; }

        [DataMember]
        public DateTime BookDate { get; set; }

        [DataMember]
        public List<InvoiceLine> Lines { get; set; }

        [DataMember]
        public Guid ResGuid { get; set; }


    }
}
