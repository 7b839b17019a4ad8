namespace DevExpress.XtraReports.UI
{
    public class GroupFooterBand : Band { }
}
