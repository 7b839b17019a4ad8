using DevExpress.XtraBars;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Toolbar of chart commands.</summary>
    public class ChartAppearanceBar : Bar
    {
        public ChartControl Control { get; set; }
    }
}
