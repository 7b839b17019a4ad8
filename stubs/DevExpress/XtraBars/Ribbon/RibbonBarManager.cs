namespace DevExpress.XtraBars.Ribbon
{
    // The bar manager a ribbon keeps its items in.
    public class RibbonBarManager : BarManager
    {
        public RibbonBarManager(RibbonControl ribbon) { Ribbon = ribbon; }
        public RibbonControl Ribbon { get; private set; }
    }
}
