namespace DevExpress.XtraEditors
{
    public class NavigatorCustomButton : NavigatorButtonBase
    {
        public NavigatorCustomButton() : base(NavigatorButtonType.Custom) { }
        public NavigatorCustomButton(int imageIndex, string tag) : this() { ImageIndex = imageIndex; Tag = tag; }
        public NavigatorCustomButton(int index, int imageIndex, bool enabled, bool visible, string hint, object tag) : this()
        {
            ImageIndex = imageIndex; Enabled = enabled; Visible = visible; Hint = hint; Tag = tag;
        }
        public override string Text { get { return Hint ?? System.Convert.ToString(Tag); } }
    }
}
