namespace DevExpress.XtraReports.UI
{
    public class XRLine : XRControl
    {
        public int LineWidth { get; set; } = 1;
        public float LineWidthF { get; set; } = 1;
        public LineDirection LineDirection { get; set; }
        public System.Drawing.Drawing2D.DashStyle LineStyle { get; set; }
    }
}
