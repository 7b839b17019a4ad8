namespace DevExpress.XtraLayout
{
    public class SimpleSeparator : BaseLayoutItem { }
}
