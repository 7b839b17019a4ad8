using DevExpress.XtraBars;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>A bar button that runs a command on the chart its controller is bound to.</summary>
    public class ChartCommandBarItem : BarButtonItem
    {
        public ChartControl Control { get; set; }
        protected override void OnClick(BarItemLink link) { base.OnClick(link); if (Control != null) Execute(Control); }
        protected virtual void Execute(ChartControl chart) { }
    }
}
