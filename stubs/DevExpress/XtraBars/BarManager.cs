using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    // Owns the bars and items of a form; after EndInit (or when bars change) it builds each bar as a
    // Windows Forms tool strip in the dock control of its edge (or its standalone dock control).
    public class BarManager : Component, ISupportInitialize
    {
        int initCount;
        bool built;
        Bar mainMenu, statusBar;

        public BarManager() { Bars = new Bars(this); Items = new BarManagerItems(this); }
        public BarManager(IContainer container) : this() { container?.Add(this); }

        public event ItemClickEventHandler ItemClick;
        public event EventHandler HighlightedLinkChanged;
        public Bars Bars { get; private set; }
        public BarManagerItems Items { get; private set; }
        public List<BarDockControl> DockControls { get; } = new List<BarDockControl>();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public List<BarManagerCategory> Categories { get; } = new List<BarManagerCategory>();
        public Control Form { get; set; }
        public Bar MainMenu { get { return mainMenu; } set { mainMenu = value; OnBarsChanged(); } }
        public Bar StatusBar { get { return statusBar; } set { statusBar = value; OnBarsChanged(); } }
        public int MaxItemId { get; set; }
        public object Images { get; set; }
        public object LargeImages { get; set; }
        public bool AllowCustomization { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool AllowShowToolbarsPopup { get; set; } = true;
        public bool AllowMoveBarOnToolbar { get; set; } = true;
        public DevExpress.Utils.DefaultBoolean ShowFullMenus { get; set; }
        public bool ShowScreenTipsInToolbars { get; set; } = true;
        public bool DockingEnabled { get; set; } = true;
        public bool AutoSaveInRegistry { get; set; }
        public object Controller { get; set; }
        public PersistentRepository ExternalRepository { get; set; }
        public object DockManager { get; set; }
        public object MdiMenuMergeStyle { get; set; }
        public bool IsLoading { get { return initCount > 0; } }

        public void BeginInit() { initCount++; }
        public void EndInit() { if (initCount > 0) initCount--; if (initCount == 0) Build(); }
        public void BeginUpdate() { BeginInit(); }
        public void EndUpdate() { EndInit(); }
        public void ForceInitialize() { Build(); }
        public void ForceLinkCreate() { Build(); }

        internal void OnBarsChanged() { if (built && initCount == 0) Build(); }
        internal void RaiseItemClick(ItemClickEventArgs e) { ItemClick?.Invoke(this, e); }

        /// Builds every bar into its dock control.
        void Build()
        {
            built = true;
            foreach (var bar in Bars) { bar.Changed -= OnBarChanged; bar.Changed += OnBarChanged; }
            var placed = new Dictionary<BarDockControl, List<ToolStrip>>();
            foreach (var d in DockControls) placed[d] = new List<ToolStrip>();
            foreach (var bar in Bars.OrderBy(b => b.DockRow).ThenBy(b => b.DockCol))
            {
                if (!bar.Visible) continue;
                var target = bar.DockStyle == BarDockStyle.Standalone ? bar.StandaloneBarDockControl : DockControls.FirstOrDefault(d => !(d is StandaloneBarDockControl) && d.Dock == ToDock(bar.DockStyle));
                if (target == null && bar.StandaloneBarDockControl != null) target = bar.StandaloneBarDockControl;
                if (target == null) continue;
                if (!placed.ContainsKey(target)) placed[target] = new List<ToolStrip>();
                placed[target].Add(BarRenderer.CreateStrip(bar, this));
            }
            foreach (var p in placed) p.Key.Place(p.Value);
        }

        void OnBarChanged(object sender, EventArgs e) { if (initCount == 0) Build(); }

        static DockStyle ToDock(BarDockStyle s)
        {
            switch (s)
            {
                case BarDockStyle.Bottom: return DockStyle.Bottom;
                case BarDockStyle.Left: return DockStyle.Left;
                case BarDockStyle.Right: return DockStyle.Right;
                default: return DockStyle.Top;
            }
        }

        /// Closes the open popup menus of this manager.
        public void CloseMenus() { foreach (var m in PopupMenu.Open.ToArray()) if (m.Manager == this) m.HidePopup(); }

    }
}
