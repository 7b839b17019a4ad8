namespace DevExpress.XtraReports.UI
{
    public class PageFooterBand : Band { }
}
