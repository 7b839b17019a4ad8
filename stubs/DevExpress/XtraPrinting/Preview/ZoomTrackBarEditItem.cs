namespace DevExpress.XtraPrinting.Preview
{
    public class ZoomTrackBarEditItem : DevExpress.XtraBars.BarEditItem { }
}
