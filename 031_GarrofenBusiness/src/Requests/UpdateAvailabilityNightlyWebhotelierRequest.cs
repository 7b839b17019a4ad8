/*
 * Built empty, with ReportProgress null, or with an IReportProgress held in a get-only property
 * that cannot change after construction.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Interfaces;

namespace Garrofen.Business.Requests
{
    public class UpdateAvailabilityNightlyWebhotelierRequest : IRequest
    {
        public UpdateAvailabilityNightlyWebhotelierRequest()
        {
        }

        public UpdateAvailabilityNightlyWebhotelierRequest(IReportProgress reportProgress)
        {
            ReportProgress = reportProgress;
        }

        public IReportProgress ReportProgress { get; }
    }
}
