using DevExpress.XtraPrinting;

namespace DevExpress.XtraReports.UI
{
    // Prints the page number or the date and time.
    public class XRPageInfo : XRLabel
    {
        public PageInfo PageInfo { get; set; } = PageInfo.NumberOfTotal;
        public int StartPageNumber { get; set; } = 1;
    }
}
