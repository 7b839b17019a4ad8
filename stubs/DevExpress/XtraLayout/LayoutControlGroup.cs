using DevExpress.Utils;

namespace DevExpress.XtraLayout
{
    // A group of layout items; its Items are placed relative to it.
    public class LayoutControlGroup : BaseLayoutItem
    {
        public LayoutControlGroup() { Items = new LayoutGroupItemCollection(this); }
        public LayoutGroupItemCollection Items { get; private set; }
        public bool GroupBordersVisible { get; set; } = true;
        /// Appearance of the group when it is shown as a tab page.
        public DevExpress.XtraTab.PageAppearance AppearanceTabPage { get; } = new DevExpress.XtraTab.PageAppearance();
        public GroupElementLocation HeaderButtonsLocation { get; set; }
        public OptionsItemText OptionsItemText { get; } = new OptionsItemText();
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; }
        public LayoutMode LayoutMode { get; set; }
        public bool ExpandButtonVisible { get; set; }
        /// <summary>
        /// Expanded is only stored here, so collapsing a group leaves its items' controls visible,
        /// unlike DevExpress, which hides them.
        /// </summary>
        public bool Expanded { get; set; } = true;
        public AppearanceObject AppearanceGroup { get; } = new AppearanceObject();
        public LayoutControlItem AddItem(string text, System.Windows.Forms.Control control)
        {
            var i = new LayoutControlItem { Text = text, Control = control };
            Items.Add(i);
            return i;
        }
        public LayoutControlItem AddItem() { var i = new LayoutControlItem(); Items.Add(i); return i; }
        public LayoutControlGroup AddGroup(string text) { var g = new LayoutControlGroup { Text = text }; Items.Add(g); return g; }
    }
}
