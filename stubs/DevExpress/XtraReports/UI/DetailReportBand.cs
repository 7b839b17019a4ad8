namespace DevExpress.XtraReports.UI
{
    // A nested report printed after each row of its parent, over the rows of DataMember.
    public class DetailReportBand : XtraReportBase { }
}
