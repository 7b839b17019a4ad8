/*
 * The parameterless constructor leaves ReportProgress null; the other stores the given
 * IReportProgress, which is get-only and so fixed after construction.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Interfaces;

namespace Garrofen.Business.Requests
{
    public class UpdateAvailabilityNightlyAtlRequest : IRequest
    {
        public UpdateAvailabilityNightlyAtlRequest()
        {
        }

        public UpdateAvailabilityNightlyAtlRequest(IReportProgress reportProgress)
        {
            ReportProgress = reportProgress;
        }

        public IReportProgress ReportProgress { get; }
    }
}
