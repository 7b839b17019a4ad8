namespace DevExpress.XtraBars
{
    public class BarLinkContainerItem : BarCustomContainerItem { }
}
