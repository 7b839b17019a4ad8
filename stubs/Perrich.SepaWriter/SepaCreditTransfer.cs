// Stand-in for Perrich.SepaWriter (not served here): only the members this project calls.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace Perrich.SepaWriter
{
    /// <summary>One payment (debtor account, execution date) with its credit transfers, written as a CstmrCdtTrfInitn document.</summary>
    public class SepaCreditTransfer
    {
        private readonly List<SepaCreditTransferTransaction> _transactions = new List<SepaCreditTransferTransaction>();
        public string MessageIdentification { get; set; }
        public string PaymentInfoId { get; set; }
        public string InitiatingPartyName { get; set; }
        public SepaIbanData Debtor { get; set; }
        public DateTime CreationDate { get; set; } = DateTime.Now;
        public DateTime RequestedExecutionDate { get; set; } = DateTime.Today;
        public SepaSchema Schema { get; set; } = SepaSchema.Pain00100103;
        public IReadOnlyList<SepaCreditTransferTransaction> Transactions => _transactions;

        public void AddCreditTransfer(SepaCreditTransferTransaction transfer)
        {
            if (transfer.Amount <= 0) throw new ArgumentException("A credit transfer needs an amount above zero.", nameof(transfer));
            _transactions.Add(transfer);
        }

        private static string Money(decimal amount) => amount.ToString("0.00", CultureInfo.InvariantCulture);

        private static XElement Agent(XNamespace ns, string name, SepaIbanData party) =>
            new XElement(ns + name, new XElement(ns + "FinInstnId", party.UnknownBic || string.IsNullOrEmpty(party.Bic)
                ? new XElement(ns + "Othr", new XElement(ns + "Id", "NOTPROVIDED"))
                : new XElement(ns + "BIC", party.Bic)));

        /// <summary>
        /// Nothing is checked before writing. With no transfers, or with no message id or
        /// initiating party name, a document is still produced, and a missing Debtor only surfaces
        /// as a NullReferenceException. The real library checks the mandatory data first and throws
        /// SepaRuleException.
        /// </summary>
        public string AsXmlString()
        {
            XNamespace ns = Schema == SepaSchema.Pain00100102 ? "urn:iso:std:iso:20022:tech:xsd:pain.001.001.02"
                : Schema == SepaSchema.ScthrPain00100103 ? "urn:iso:std:iso:20022:tech:xsd:scthr:pain.001.001.03"
                : "urn:iso:std:iso:20022:tech:xsd:pain.001.001.03";
            var count = _transactions.Count.ToString(CultureInfo.InvariantCulture);
            var sum = Money(_transactions.Sum(t => t.Amount));
            var doc = new XElement(ns + "Document",
                new XElement(ns + "CstmrCdtTrfInitn",
                    new XElement(ns + "GrpHdr",
                        new XElement(ns + "MsgId", MessageIdentification),
                        new XElement(ns + "CreDtTm", CreationDate.ToString("yyyy-MM-dd'T'HH:mm:ss", CultureInfo.InvariantCulture)),
                        new XElement(ns + "NbOfTxs", count),
                        new XElement(ns + "CtrlSum", sum),
                        new XElement(ns + "InitgPty", new XElement(ns + "Nm", InitiatingPartyName))),
                    new XElement(ns + "PmtInf",
                        new XElement(ns + "PmtInfId", PaymentInfoId),
                        new XElement(ns + "PmtMtd", "TRF"),
                        new XElement(ns + "NbOfTxs", count),
                        new XElement(ns + "CtrlSum", sum),
                        new XElement(ns + "PmtTpInf", new XElement(ns + "SvcLvl", new XElement(ns + "Cd", "SEPA"))),
                        new XElement(ns + "ReqdExctnDt", RequestedExecutionDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)),
                        new XElement(ns + "Dbtr", new XElement(ns + "Nm", Debtor.Name)),
                        new XElement(ns + "DbtrAcct", new XElement(ns + "Id", new XElement(ns + "IBAN", Debtor.Iban)), new XElement(ns + "Ccy", "EUR")),
                        Agent(ns, "DbtrAgt", Debtor),
                        new XElement(ns + "ChrgBr", "SLEV"),
                        _transactions.Select(t => new XElement(ns + "CdtTrfTxInf",
                            new XElement(ns + "PmtId", t.Id == null ? null : new XElement(ns + "InstrId", t.Id), new XElement(ns + "EndToEndId", t.EndToEndId ?? "NOTPROVIDED")),
                            new XElement(ns + "Amt", new XElement(ns + "InstdAmt", new XAttribute("Ccy", t.Currency), Money(t.Amount))),
                            Agent(ns, "CdtrAgt", t.Creditor),
                            new XElement(ns + "Cdtr", new XElement(ns + "Nm", t.Creditor.Name)),
                            new XElement(ns + "CdtrAcct", new XElement(ns + "Id", new XElement(ns + "IBAN", t.Creditor.Iban))),
                            t.RemittanceInformation == null ? null : new XElement(ns + "RmtInf", new XElement(ns + "Ustrd", t.RemittanceInformation)))))));
            return new XDeclaration("1.0", "utf-8", "yes") + doc.ToString(SaveOptions.DisableFormatting);
        }
    }
}
