/*
 * Entity for a payment method with its DagboekCode, Grootboekrekening and KruispostRekening links
 * and its provider and terminal settings. It exposes soft-delete and last-changed timestamps
 * through its interfaces and shows its Naam as text.
 */
using Garrofen.Data.Interfaces;
using System;

namespace Garrofen.Data.Models
{
    public class Betaalwijze : IBusinessEntity, IIsDeleted, IDatumtijdLaatstGewijzigd
    {
        public string Naam { get; set; }
        public string DagboekCode { get; set; }
        public int ID { get; set; }
        public Nullable<int> Grootboekrekening { get; set; }
        /// <summary>
        /// IsDeleted holds a timestamp rather than a flag.
        /// </summary>
        public Nullable<System.DateTime> IsDeleted { get; set; }
        public Nullable<System.DateTime> DatumtijdLaatstGewijzigd { get; set; }
    
        public bool UseForPaymentProvider { get; set; }
        public bool UseForPaymentTerminal { get; set; }
        public Nullable<int> KruispostRekening { get; set; }
        public bool ReferenceRequired { get; set; }
        public string TerminalManagementSystemId { get; set; }
        public string TerminalId { get; set; }
        public string TerminalIp { get; set; }
        public int TerminalPort { get; set; }

        /// <summary>
        /// Lists and bindings that call ToString show the method's Naam.
        /// </summary>
        public override string ToString()
        {
            return Naam;
        }
    }
}
