using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Interfaces.Requests
{
    /// <summary>
    /// Request to send an invoice per mail.
    /// </summary>
    public class SendInvoiceRequest : IRespondWith<TaskResult>
    {
        /// <summary>
        /// The task that names the invoice to send.
        /// </summary>
        public Taak Task { get; set; }
    }
}
