using System.Linq;

namespace DevExpress.XtraReports.UI
{
    public class XRTableRow : XRControl
    {
        public double Weight { get; set; } = 1;
        public XRTableCell[] CellsArray => Controls.OfType<XRTableCell>().ToArray();
        public XRTableCellCollection Cells => new XRTableCellCollection(this);
        public XRTable Table => Parent as XRTable;
    }
}
