namespace DevExpress.XtraReports.UI
{
    public class PageHeaderBand : Band { }
}
