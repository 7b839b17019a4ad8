using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    // Context menu of bar items: ShowPopup builds a Windows Forms context menu from ItemLinks after
    // BeforePopup (cancelable) and raises Popup, then CloseUp when it closes.
    public class PopupMenu : Component, ISupportInitialize, DevExpress.Utils.Menu.IDXDropDownControl
    {
        ContextMenuStrip strip;
        static readonly System.Collections.Generic.List<PopupMenu> open = new System.Collections.Generic.List<PopupMenu>();
        internal static System.Collections.Generic.List<PopupMenu> Open { get { return open; } }
        public PopupMenu() { ItemLinks = new BarItemLinkCollection(this); LinksPersistInfo = new LinksInfo(ItemLinks); }
        public PopupMenu(IContainer container) : this() { container?.Add(this); }
        public PopupMenu(BarManager manager) : this() { Manager = manager; }

        public event CancelEventHandler BeforePopup;
        public event EventHandler Popup;
        public event EventHandler CloseUp;
        public string Name { get; set; }
        public BarManager Manager { get; set; }
        public DevExpress.XtraBars.Ribbon.RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; private set; }
        public LinksInfo LinksPersistInfo { get; private set; }
        public object Activator { get; set; }
        public string MenuCaption { get; set; }
        public bool ShowCaption { get; set; }
        public MenuDrawMode MenuDrawMode { get; set; }
        public bool Visible { get { return strip != null && strip.Visible; } }
        public bool Opened { get { return Visible; } }

        public BarItemLink AddItem(BarItem item) { return ItemLinks.Add(item); }
        public void AddItems(BarItem[] items) { ItemLinks.AddRange(items); }
        public void ClearLinks() { ItemLinks.Clear(); }
        public void BeginInit() { }
        public void EndInit() { }

        internal bool RaiseBeforePopup()
        {
            var e = new CancelEventArgs();
            BeforePopup?.Invoke(this, e);
            if (!e.Cancel) Popup?.Invoke(this, EventArgs.Empty);
            return !e.Cancel;
        }

        /// Fills the menu's items; galleries add their items here.
        protected virtual void FillMenu(ToolStripItemCollection items) { BarRenderer.Fill(items, ItemLinks, BarRenderer.Place.Menu); }

        public void ShowPopup(Point screenPoint) { ShowPopup(Manager, screenPoint); }
        /// <summary>
        /// The manager argument is ignored in this stub, and the menu is built the same for any
        /// manager passed, whereas DevExpress shows the menu through the given manager.
        /// </summary>
        public void ShowPopup(BarManager manager, Point screenPoint)
        {
            if (!RaiseBeforePopup()) return;
            HidePopup();
            strip = new ContextMenuStrip();
            if (ShowCaption && !string.IsNullOrEmpty(MenuCaption)) { strip.Items.Add(new ToolStripLabel(MenuCaption) { Font = new Font(strip.Font, FontStyle.Bold) }); strip.Items.Add(new ToolStripSeparator()); }
            FillMenu(strip.Items);
            open.Add(this);
            strip.Closed += (s, e) => { open.Remove(this); CloseUp?.Invoke(this, EventArgs.Empty); };
            strip.Show(screenPoint);
        }

        public void Show(object manager, Control control, Point pos) { ShowPopup(control.PointToScreen(pos)); }
        public void HidePopup() { if (strip != null && strip.Visible) strip.Close(); }
        public void Hide() { HidePopup(); }
    }
}
