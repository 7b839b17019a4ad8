namespace DevExpress.XtraReports.UI
{
    public class BottomMarginBand : Band { }
}
