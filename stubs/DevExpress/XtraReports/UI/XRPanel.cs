namespace DevExpress.XtraReports.UI
{
    // A container whose controls print in place.
    public class XRPanel : XRControl { }
}
