namespace DevExpress.XtraPrinting.Preview
{
    public class ProgressBarEditItem : DevExpress.XtraBars.BarEditItem { }
}
