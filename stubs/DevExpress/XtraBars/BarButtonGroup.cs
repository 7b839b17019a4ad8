namespace DevExpress.XtraBars
{
    public class BarButtonGroup : BarCustomContainerItem
    {
        public DevExpress.XtraBars.Ribbon.ButtonGroupItemPosition ButtonGroupsLayout { get; set; }
    }
}
