namespace DevExpress.XtraLayout
{
    public class SimpleLabelItem : BaseLayoutItem { }
}
