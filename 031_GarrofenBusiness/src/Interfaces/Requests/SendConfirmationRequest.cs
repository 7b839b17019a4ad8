using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Interfaces.Requests
{
    /// <summary>
    /// Request to send a confirmation per email.
    /// </summary>
    public class SendConfirmationRequest : IRespondWith<TaskResult>
    {
        /// <summary>
        /// The task that names the confirmation to send.
        /// </summary>
        public Taak Task { get; set; }
    }
}
