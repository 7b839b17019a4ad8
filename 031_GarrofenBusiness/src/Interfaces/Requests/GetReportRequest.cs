/*
 * Names a report and carries optional AnalyseId and DatabaseId values, a Username and an object[]
 * of Parameters, with DevExpress XtraReport as the result type.
 */
using DevExpress.XtraReports.UI;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetReportRequest : IRespondWith<XtraReport>
    {
        public string ReportName { get; set; }

        public int? AnalyseId { get; set; }

        public object[] Parameters { get; set; }

        public bool ShouldHaveParameterlessConstructor { get; set; }
        public int? DatabaseId { get; set; }
        public string Username { get; set; }
    }
}
