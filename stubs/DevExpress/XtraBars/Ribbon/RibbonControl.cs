using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars.Ribbon
{
    // Ribbon: a tab per visible page, each holding a tool strip with its groups' item links
    // (large items show the image above the caption). Docked at the top of its form.
    public class RibbonControl : Control, ISupportInitialize
    {
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        int initCount;
        bool minimized;
        RibbonPage selectedPage;

        public RibbonControl()
        {
            Manager = new RibbonBarManager(this);
            Pages = new RibbonPageCollection(this);
            Pages.Changed += (s, e) => Rebuild();
            Toolbar = new RibbonQuickAccessToolbar(this);
            ExpandCollapseItem = new RibbonExpandCollapseItem(this);
            SearchEditItem = new RibbonSearchEditItem();
            Dock = DockStyle.Top;
            // Height is fixed at 116 pixels here, and Minimized shrinks it to the tab header
            // height plus 6, whereas DevExpress sizes the ribbon from its skin and content.
            Height = 116;
            Controls.Add(tabs);
            tabs.SelectedIndexChanged += (s, e) =>
            {
                var page = tabs.SelectedTab == null ? null : tabs.SelectedTab.Tag as RibbonPage;
                if (page == selectedPage) return;
                selectedPage = page;
                SelectedPageChanged?.Invoke(this, EventArgs.Empty);
            };
        }

        public event EventHandler SelectedPageChanged;
        public event ItemClickEventHandler ItemClick { add { Manager.ItemClick += value; } remove { Manager.ItemClick -= value; } }
        public RibbonBarManager Manager { get; private set; }
        public RibbonPageCollection Pages { get; private set; }
        public BarManagerItems Items { get { return Manager.Items; } }
        public RepositoryItemCollection RepositoryItems { get { return Manager.RepositoryItems; } }
        public RibbonQuickAccessToolbar Toolbar { get; private set; }
        public RibbonExpandCollapseItem ExpandCollapseItem { get; private set; }
        public RibbonSearchEditItem SearchEditItem { get; private set; }
        public System.Collections.Generic.List<RibbonPageCategory> PageCategories { get; } = new System.Collections.Generic.List<RibbonPageCategory>();
        public RibbonStatusBar StatusBar { get; set; }
        public int MaxItemId { get { return Manager.MaxItemId; } set { Manager.MaxItemId = value; } }
        public object Images { get { return Manager.Images; } set { Manager.Images = value; } }
        public object LargeImages { get { return Manager.LargeImages; } set { Manager.LargeImages = value; } }
        public string ApplicationButtonText { get; set; }
        public Image ApplicationIcon { get; set; }
        public object ApplicationButtonDropDownControl { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowApplicationButton { get; set; }
        public bool ShowToolbarCustomizeItem { get; set; } = true;
        public DevExpress.Utils.DefaultBoolean ShowExpandCollapseButton { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowDisplayOptionsMenuButton { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowQatLocationSelector { get; set; }
        public ShowPageHeadersMode ShowPageHeadersMode { get; set; }
        public RibbonQuickAccessToolbarLocation ToolbarLocation { get; set; }
        public RibbonControlStyle RibbonStyle { get; set; }
        public bool AllowMinimizeRibbon { get; set; } = true;
        public bool AllowKeyTips { get; set; } = true;
        public bool AutoSizeItems { get; set; }
        public bool DrawGroupCaptions { get; set; } = true;
        public DevExpress.Utils.DefaultBoolean DrawGroupsBorder { get; set; }
        public bool ShowCategoryInCaption { get; set; } = true;
        public DevExpress.Utils.DefaultBoolean ShowItemCaptionsInPageHeader { get; set; }
        public DevExpress.Utils.DefaultBoolean ShowSearchItem { get; set; }
        public bool ShowPageHeadersInFormCaption { get; set; }
        public bool Minimized { get { return minimized; } set { minimized = value; Height = value ? tabs.ItemSize.Height + 6 : 116; } }
        public RibbonPage SelectedPage
        {
            get { return selectedPage; }
            set { foreach (TabPage t in tabs.TabPages) if (t.Tag == value) tabs.SelectedTab = t; }
        }

        public void BeginInit() { initCount++; }
        public void EndInit() { if (initCount > 0) initCount--; Rebuild(); }
        public void ForceInitialize() { Rebuild(); }

        void Rebuild()
        {
            if (initCount > 0) return;
            var selected = selectedPage;
            tabs.SuspendLayout();
            tabs.TabPages.Clear();
            // Only Pages become tabs in this stub, and PageCategories, Toolbar and the application
            // button take no part in the layout, whereas DevExpress draws category tabs, the quick
            // access toolbar and the application button.
            foreach (var page in Pages.Where(p => p.Visible))
            {
                var tab = new TabPage(page.Text) { Tag = page };
                var strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden, ImageScalingSize = new Size(32, 32), AutoSize = false };
                foreach (var group in page.Groups.Where(g => g.Visible))
                {
                    // Groups are divided only by separators and their Text is not drawn, unlike
                    // DevExpress, which shows each group's caption under its items.
                    if (strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                    BarRenderer.Fill(strip.Items, group.ItemLinks, BarRenderer.Place.Ribbon);
                }
                tab.Controls.Add(strip);
                tabs.TabPages.Add(tab);
                if (page == selected) tabs.SelectedTab = tab;
            }
            tabs.ResumeLayout();
            if (selected == null && tabs.TabPages.Count > 0) selectedPage = (RibbonPage)tabs.TabPages[0].Tag;
        }

        public RibbonPage GetPageByText(string text) { return Pages[text]; }
    }
}
