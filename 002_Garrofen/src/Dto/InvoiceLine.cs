/*
 * Describes one invoice line: its text, its price excluding VAT, the VAT amount and percentage,
 * optional ledger references and a specification code.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Invoice Line class
    /// </summary>
    [DataContract]
    public class InvoiceLine
    {
        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public decimal PriceExVat { get; set; }

        [DataMember]
        public decimal Vat { get; set; }

        [DataMember]
        public decimal VatPercentage { get; set; }

        /// <summary>
        /// Both ledger references are nullable, so a line may carry neither.
        /// </summary>
        [DataMember]
        public int? VatLegderId { get; set; }

        [DataMember]
        public int? LedgerId { get; set; }

        [DataMember]
        public string SpecificationCode { get; set; }

    }
}
