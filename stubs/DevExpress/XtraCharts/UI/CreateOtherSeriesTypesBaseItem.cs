namespace DevExpress.XtraCharts.UI
{
    /// <summary>Drop-down of chart CreateOtherSeriesTypesBaseItem choices.</summary>
    public class CreateOtherSeriesTypesBaseItem : ChartCommandBarItem
    {
    }
}
