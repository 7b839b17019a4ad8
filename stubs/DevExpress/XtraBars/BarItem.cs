using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.Utils;

namespace DevExpress.XtraBars
{
    // A command of a bar, menu or ribbon. Each place it shows is a BarItemLink; using any of them
    // raises ItemClick (PerformClick does the same from code).
    public class BarItem : Component
    {
        string caption = "";
        bool enabled = true;
        BarItemVisibility visibility;
        BarManager manager;

        public BarItem() { ImageOptions = new BarItemImageOptions(); }
        public event ItemClickEventHandler ItemClick;
        public event ItemClickEventHandler ItemPress;
        public event ItemClickEventHandler ItemDoubleClick;
        internal event EventHandler Changed;

        public string Name { get; set; }
        public int Id { get; set; }
        public string Caption { get { return caption; } set { caption = value ?? ""; OnChanged(); } }
        public string Description { get; set; }
        public string Hint { get; set; }
        public bool Enabled { get { return enabled; } set { enabled = value; OnChanged(); } }
        public BarItemVisibility Visibility { get { return visibility; } set { visibility = value; OnChanged(); } }
        public object Tag { get; set; }
        public BarItemImageOptions ImageOptions { get; private set; }
        public Image Glyph { get { return ImageOptions.Image; } set { ImageOptions.Image = value; OnChanged(); } }
        public Image LargeGlyph { get { return ImageOptions.LargeImage; } set { ImageOptions.LargeImage = value; OnChanged(); } }
        public int ImageIndex { get { return ImageOptions.ImageIndex; } set { ImageOptions.ImageIndex = value; } }
        public int LargeImageIndex { get { return ImageOptions.LargeImageIndex; } set { ImageOptions.LargeImageIndex = value; } }
        public BarShortcut ItemShortcut { get; set; } = BarShortcut.Empty;
        public string ShortcutKeyDisplayString { get; set; }
        public BarItemPaintStyle PaintStyle { get; set; }
        public DevExpress.XtraBars.Ribbon.RibbonItemStyles RibbonStyle { get; set; }
        public Guid CategoryGuid { get; set; }
        public BarManagerCategory Category { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public BarItemLinkAlignment Alignment { get; set; }
        public int Width { get; set; }
        public bool AllowRightClickInMenu { get; set; } = true;
        public bool CausesValidation { get; set; }
        public AppearanceObject ItemAppearance { get; } = new AppearanceObject();
        /// The font the item's caption is drawn in.
        public System.Drawing.Font Font { get { return ItemAppearance.Font; } }
        public BarItemAppearances ItemInMenuAppearance { get; } = new BarItemAppearances();
        public BarItemAppearances ItemInMenuAppearances { get { return ItemInMenuAppearance; } }
        public BarItemAppearances Appearance { get; } = new BarItemAppearances();
        public string AccessibleName { get; set; }
        public bool IsVisible { get { return visibility != BarItemVisibility.Never && visibility != BarItemVisibility.OnlyInCustomizing; } }
        public BarItemLinkCollection Links { get; } = new BarItemLinkCollection(null);

        public BarManager Manager
        {
            get { return manager; }
            set { if (manager == value) return; manager = value; if (value != null && !value.Items.Contains(this)) value.Items.Add(this); }
        }

        /// Makes the link that shows this item in a bar, menu or ribbon group.
        public virtual BarItemLink CreateLink(BarItemLinkCollection owner) { return new BarItemLink(this); }

        public void PerformClick() { PerformClick(null); }
        public virtual void PerformClick(BarItemLink link)
        {
            if (!Enabled) return;
            var e = new ItemClickEventArgs(this, link);
            ItemPress?.Invoke(this, e);
            OnClick(link);
            ItemClick?.Invoke(this, e);
            manager?.RaiseItemClick(e);
        }
        public void PerformDoubleClick() { ItemDoubleClick?.Invoke(this, new ItemClickEventArgs(this, null)); }

        /// Work the item does when used, before ItemClick handlers run (toggle, open drop-down ...).
        protected virtual void OnClick(BarItemLink link) { }

        protected void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }
        public void Refresh() { OnChanged(); }
        /// <summary>
        /// BeginUpdate does nothing in this stub, so each property change between it and EndUpdate
        /// still raises Changed at once. DevExpress instead holds back updates until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { OnChanged(); }
        public void ResetSuperTip() { SuperTip = null; }
    }
}
