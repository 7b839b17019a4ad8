namespace DevExpress.XtraReports.UI
{
    // Prints another report's document in place.
    public class XRSubreport : XRControl
    {
        public XtraReport ReportSource { get; set; }
        public string ReportSourceUrl { get; set; }
    }
}
