namespace DevExpress.XtraReports.UI
{
    public class XRLabel : XRControl
    {
        public XRSummary Summary { get; set; } = new XRSummary();
        public float Angle { get; set; }
    }
}
