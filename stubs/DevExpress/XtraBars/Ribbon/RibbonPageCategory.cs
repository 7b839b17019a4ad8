using System.ComponentModel;

namespace DevExpress.XtraBars.Ribbon
{
    // A coloured set of contextual pages.
    public class RibbonPageCategory : Component
    {
        /// <summary>
        /// Pages here never show as tabs, unlike DevExpress contextual pages.
        /// </summary>
        public RibbonPageCategory() { Pages = new RibbonPageCollection(null); }
        public RibbonPageCategory(string text, System.Drawing.Color color) : this() { Text = text; Color = color; }
        public string Name { get; set; }
        public string Text { get; set; }
        public System.Drawing.Color Color { get; set; }
        public bool Visible { get; set; } = true;
        public RibbonPageCollection Pages { get; private set; }
    }
}
