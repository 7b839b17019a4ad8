namespace DevExpress.XtraLayout
{
    public class LayoutGroup : LayoutControlGroup { }
}
