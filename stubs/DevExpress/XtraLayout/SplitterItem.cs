namespace DevExpress.XtraLayout
{
    public class SplitterItem : BaseLayoutItem { }
}
