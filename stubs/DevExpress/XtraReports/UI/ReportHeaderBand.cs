namespace DevExpress.XtraReports.UI
{
    public class ReportHeaderBand : Band { }
}
