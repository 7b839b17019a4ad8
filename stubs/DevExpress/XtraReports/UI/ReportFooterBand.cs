namespace DevExpress.XtraReports.UI
{
    public class ReportFooterBand : Band { }
}
