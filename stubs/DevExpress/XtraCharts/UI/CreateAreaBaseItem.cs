namespace DevExpress.XtraCharts.UI
{
    /// <summary>Drop-down of chart CreateAreaBaseItem choices.</summary>
    public class CreateAreaBaseItem : ChartCommandBarItem
    {
    }
}
