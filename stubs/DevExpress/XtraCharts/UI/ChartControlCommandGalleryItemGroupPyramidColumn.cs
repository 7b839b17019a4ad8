using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (PyramidColumn).</summary>
    public class ChartControlCommandGalleryItemGroupPyramidColumn : GalleryItemGroup
    {
    }
}
