using DevExpress.XtraBars;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>A bar sub menu of chart commands.</summary>
    public class ChartCommandBarSubItem : BarSubItem
    {
        public ChartControl Control { get; set; }
    }
}
