namespace DevExpress.XtraPivotGrid
{
    /// <summary>A row of the data a pivot grid hands to a chart.</summary>
    public class PivotChartDataSourceRow
    {
        public string Series { get; set; }
        public string Arguments { get; set; }
        public object Values { get; set; }
    }
}
