using System;
using System.Drawing;

namespace DevExpress.XtraBars
{
    // One appearance of an item in a bar, menu or ribbon group.
    public class BarItemLink : IDisposable
    {
        bool visible = true, beginGroup;
        public BarItemLink(BarItem item) { Item = item; }
        internal event EventHandler Changed;
        public BarItem Item { get; private set; }
        public BarItemLinkCollection Links { get; internal set; }
        public bool BeginGroup { get { return beginGroup; } set { beginGroup = value; OnChanged(); } }
        public bool Visible { get { return visible; } set { visible = value; OnChanged(); } }
        public object Data { get; set; }
        public string Caption { get { return UserCaption ?? Item.Caption; } }
        public string UserCaption { get; set; }
        public Image UserGlyph { get; set; }
        public BarItemPaintStyle UserPaintStyle { get; set; }
        public BarLinkUserDefines UserDefine { get; set; }
        public int UserWidth { get; set; }
        public DevExpress.XtraBars.Ribbon.RibbonItemStyles UserRibbonStyle { get; set; }
        public bool Enabled { get { return Item.Enabled; } }
        public bool CanVisible { get { return visible && Item.IsVisible; } }
        public Rectangle ScreenBounds { get; internal set; }
        public Rectangle Bounds { get; internal set; }
        public BarItemLinkAlignment Alignment { get; set; }
        public string KeyTip { get; set; }

        public Image Glyph { get { return UserGlyph ?? Item.ImageOptions.GetImage(); } }
        public BarItemPaintStyle PaintStyle { get { return (UserDefine & BarLinkUserDefines.PaintStyle) != 0 ? UserPaintStyle : Item.PaintStyle; } }

        public void PerformClick() { Item.PerformClick(this); }
        /// <summary>
        /// Focus does nothing in this stub. DevExpress moves keyboard focus to the link.
        /// </summary>
        public void Focus() { }
        public void Dispose() { Links?.Remove(this); }
        internal void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }
    }
}
