namespace DevExpress.XtraLayout
{
    public class LayoutControlItemImageOptions : DevExpress.Utils.ImageOptions { }
}
