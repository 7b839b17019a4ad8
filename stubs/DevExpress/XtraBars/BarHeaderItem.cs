namespace DevExpress.XtraBars
{
    public class BarHeaderItem : BarItem { }
}
