/*
 * Wraps a Taak together with a SendType; the reply is a TaskResult.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Interfaces.Requests
{
    /// <summary>
    /// Request to send a report.
    /// </summary>
    public class SendReportRequest : IRespondWith<TaskResult>
    {
        public Taak Task { get; set; }
        public SendType SendType { get; set; }

    }
}
