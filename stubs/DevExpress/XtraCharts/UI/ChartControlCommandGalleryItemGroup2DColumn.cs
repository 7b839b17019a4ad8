using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (2DColumn).</summary>
    public class ChartControlCommandGalleryItemGroup2DColumn : GalleryItemGroup
    {
    }
}
