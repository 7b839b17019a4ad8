namespace DevExpress.XtraReports.UI
{
    // Starts a new page where it stands, when visible after its bindings.
    public class XRPageBreak : XRControl { }
}
