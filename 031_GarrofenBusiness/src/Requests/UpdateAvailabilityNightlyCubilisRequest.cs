/*
 * Built either empty, leaving ReportProgress null, or with an IReportProgress that the get-only
 * property keeps for the object's whole life.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class UpdateAvailabilityNightlyCubilisRequest : IRequest
    {
        public UpdateAvailabilityNightlyCubilisRequest()
        {
        }

        public UpdateAvailabilityNightlyCubilisRequest(IReportProgress reportProgress)
        {
            ReportProgress = reportProgress;
        }

        public IReportProgress ReportProgress { get; }
    }
}
