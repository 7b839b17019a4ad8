namespace DevExpress.XtraReports.UI
{
    // Starts a new page where it stands.
    public class XRPageBreak : XRControl { }
}
