using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking2010.Views
{
    // Documents as tabs: a tab per document whose control QueryControl supplies on first showing;
    // DocumentActivated follows the selected tab; a removed document's control goes through
    // ControlReleasing and is disposed unless kept.
    public class BaseView : Component, ISupportInitialize
    {
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        int updating;
        BaseDocument active;

        public BaseView()
        {
            Documents.Added += d => { if (updating == 0) Build(); };
            Documents.Removed += Release;
            tabs.SelectedIndexChanged += (s, e) => Activate();
        }
        public BaseView(IContainer container) : this() { container?.Add(this); }

        public event QueryControlEventHandler QueryControl;
        public event DocumentEventHandler DocumentActivated;
        public event ControlReleasingEventHandler ControlReleasing;
        public event DocumentEventHandler DocumentClosed;
        public DocumentCollection Documents { get; } = new DocumentCollection();
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
        public OptionsLayout OptionsLayout { get; } = new OptionsLayout();
        public DocumentProperties DocumentProperties { get; } = new DocumentProperties();
        public DevExpress.Utils.DefaultBoolean UseLoadingIndicator { get; set; }
        public BaseDocument ActiveDocument { get { return active; } }

        internal void Attach(Control container)
        {
            if (tabs.Parent == container) return;
            container.Controls.Add(tabs);
            tabs.BringToFront();
            if (updating == 0) Build(); // while initialised, EndInit builds the tabs once the designer has placed the controls
        }

        public void BeginUpdate() { updating++; }
        public void EndUpdate() { if (updating > 0) updating--; if (updating == 0) Build(); }
        public void BeginInit() { BeginUpdate(); }
        public void EndInit() { EndUpdate(); }
        /// <summary>
        /// These two do nothing in this stub, whereas DevExpress saves and restores the view layout
        /// under the given registry path.
        /// </summary>
        public void SaveLayoutToRegistry(string path) { }
        public void RestoreLayoutFromRegistry(string path) { }
        public void ActivateDocument(Control control) { foreach (TabPage t in tabs.TabPages) if (((BaseDocument)t.Tag).Control == control) tabs.SelectedTab = t; }

        void Build()
        {
            if (tabs.Parent == null) return;
            foreach (TabPage t in tabs.TabPages.Cast<TabPage>().ToArray()) if (!Documents.Contains((BaseDocument)t.Tag)) tabs.TabPages.Remove(t);
            foreach (var d in Documents)
            {
                if (tabs.TabPages.Cast<TabPage>().Any(t => t.Tag == d)) continue;
                tabs.TabPages.Add(new TabPage(d.Caption) { Tag = d });
            }
            Activate();
        }

        void Activate()
        {
            var page = tabs.SelectedTab;
            var d = page == null ? null : (BaseDocument)page.Tag;
            if (d == null) return;
            if (d.Control == null)
            {
                var q = new QueryControlEventArgs(d);
                QueryControl?.Invoke(this, q);
                d.Control = q.Control;
                if (d.Control != null) { d.Control.Dock = DockStyle.Fill; page.Controls.Add(d.Control); }
            }
            d.IsVisible = true;
            if (d == active) return;
            active = d;
            DocumentActivated?.Invoke(this, new DocumentEventArgs(d));
        }

        void Release(BaseDocument d)
        {
            foreach (TabPage t in tabs.TabPages.Cast<TabPage>().ToArray()) if (t.Tag == d) { t.Controls.Clear(); tabs.TabPages.Remove(t); }
            if (active == d) active = null;
            d.IsVisible = false;
            if (d.Control != null)
            {
                var e = new ControlReleasingEventArgs(d);
                ControlReleasing?.Invoke(this, e);
                if (!e.KeepControl && e.DisposeControl) d.Control.Dispose();
                d.Control = null;
            }
            DocumentClosed?.Invoke(this, new DocumentEventArgs(d));
        }
    }
}
