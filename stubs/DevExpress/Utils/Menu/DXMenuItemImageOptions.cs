namespace DevExpress.Utils.Menu
{
    public class DXMenuItemImageOptions : ImageOptions { }
}
