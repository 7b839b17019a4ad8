namespace DevExpress.XtraReports.UI
{
    public class TopMarginBand : Band { }
}
