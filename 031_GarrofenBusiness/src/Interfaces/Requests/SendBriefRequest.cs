using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Interfaces.Requests
{
    /// <summary>
    /// Request to send a letter per mail.
    /// </summary>
    public class SendBriefRequest : IRespondWith<TaskResult>
    {
        /// <summary>
        /// The task that names the letter to send.
        /// </summary>
        public Taak Task { get; set; }
    }
}
