namespace DevExpress.XtraBars.Ribbon
{
    // Button that shows or hides the ribbon's pages.
    public class RibbonExpandCollapseItem : BarButtonItem
    {
        public RibbonExpandCollapseItem(RibbonControl ribbon) { Ribbon = ribbon; }
        public RibbonControl Ribbon { get; private set; }
        protected override void OnClick(BarItemLink link) { Ribbon.Minimized = !Ribbon.Minimized; }
    }
}
