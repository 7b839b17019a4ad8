using DevExpress.XtraEditors.ViewInfo;

namespace DevExpress.XtraPrinting.Preview
{
    public class DocumentViewer : DevExpress.XtraPrinting.Control.PrintControl
    {
        /// <summary>
        /// Only stored in this stub. The real DevExpress viewer uses IsMetric for its measurement
        /// units and the two scroll bar settings for its scroll bars.
        /// </summary>
        public bool IsMetric { get; set; }
        public ScrollBarVisibility HorizontalScrollBarVisibility { get; set; }
        public ScrollBarVisibility VerticalScrollBarVisibility { get; set; }
    }
}
