namespace DevExpress.XtraReports.UI
{
    // A horizontal part of a report; prints its controls once per occasion (header, each row, footer).
    public class Band : XRControl
    {
        public PageBreak PageBreak { get; set; }
        public bool PrintAtBottom { get; set; }
        public bool RepeatEveryPage { get; set; }
        public int Level { get; set; }
    }
}
