using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (Range).</summary>
    public class ChartControlCommandGalleryItemGroupRange : GalleryItemGroup
    {
    }
}
