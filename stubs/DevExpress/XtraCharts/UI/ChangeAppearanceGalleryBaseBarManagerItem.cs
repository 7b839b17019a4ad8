namespace DevExpress.XtraCharts.UI
{
    /// <summary>Drop-down of chart ChangeAppearanceGalleryBaseBarManagerItem choices.</summary>
    public class ChangeAppearanceGalleryBaseBarManagerItem : ChartCommandBarItem
    {
    }
}
