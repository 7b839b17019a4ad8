/*
 * Hosts XtraTabPages in a WinForms TabControl and follows PageVisible by removing and reinserting
 * base tab pages in SyncPages, whereas DevExpress paints its own headers; HeaderOrientation,
 * HeaderAutoFill, the border, look-and-feel, image and header-button settings are only stored here
 * and change nothing on screen.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraTab
{
    // Tab control over XtraTabPages; raises SelectedPageChanging (cancelable) and SelectedPageChanged,
    // but not while it is initialised (BeginInit..EndInit: the designer adding its pages).
    public class XtraTabControl : TabControl, ISupportInitialize
    {
        int updating, initCount;
        XtraTabPage current;
        bool syncing;

        public XtraTabControl() { TabPages = new XtraTabPageCollection(this); }
        public new XtraTabPageCollection TabPages { get; private set; }
        public event TabPageChangedEventHandler SelectedPageChanged;
        public event TabPageChangingEventHandler SelectedPageChanging;
        public event EventHandler CloseButtonClick;
        public event DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventHandler CustomHeaderButtonClick;

        public XtraTabPage SelectedTabPage
        {
            get { return SelectedTab as XtraTabPage; }
            set { if (value != null && value.PageVisible && base.TabPages.Contains(value)) SelectedTab = value; }
        }
        public int SelectedTabPageIndex
        {
            get { return TabPages.IndexOf(SelectedTabPage); }
            set { if (value >= 0 && value < TabPages.Count) SelectedTabPage = TabPages[value]; }
        }

        TabHeaderLocation headerLocation;
        public TabHeaderLocation HeaderLocation
        {
            get { return headerLocation; }
            set { headerLocation = value; Alignment = value == TabHeaderLocation.Bottom ? TabAlignment.Bottom : value == TabHeaderLocation.Left ? TabAlignment.Left : value == TabHeaderLocation.Right ? TabAlignment.Right : TabAlignment.Top; }
        }
        public TabOrientation HeaderOrientation { get; set; }
        public DefaultBoolean HeaderAutoFill { get; set; }
        public new DefaultBoolean Multiline { get { return base.Multiline ? DefaultBoolean.True : DefaultBoolean.Default; } set { base.Multiline = value == DefaultBoolean.True; } }
        public DefaultBoolean MultiLine { get { return Multiline; } set { Multiline = value; } }
        DefaultBoolean showTabHeader = DefaultBoolean.Default;
        public DefaultBoolean ShowTabHeader
        {
            get { return showTabHeader; }
            // Setting False hides the headers by turning them into one-pixel flat buttons; unlike
            // DevExpress, setting Default or True afterwards does not bring them back.
            set { showTabHeader = value; if (value == DefaultBoolean.False) { Appearance = TabAppearance.FlatButtons; ItemSize = new System.Drawing.Size(0, 1); SizeMode = TabSizeMode.Fixed; } }
        }
        public ClosePageButtonShowMode ClosePageButtonShowMode { get; set; }
        public TabButtonShowMode HeaderButtonsShowMode { get; set; }
        public DefaultBoolean ShowHeaderFocus { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public PageAppearance AppearancePage { get; } = new PageAppearance();
        public new object Images { get; set; }
        public DevExpress.XtraTab.Buttons.CustomHeaderButtonCollection CustomHeaderButtons { get; } = new DevExpress.XtraTab.Buttons.CustomHeaderButtonCollection();
        public DevExpress.XtraEditors.Controls.BorderStyles BorderStyle { get; set; }
        public DevExpress.XtraEditors.Controls.BorderStyles BorderStylePage { get; set; }

        public void BeginUpdate() { updating++; SuspendLayout(); }
        public void EndUpdate() { if (updating > 0) updating--; ResumeLayout(); }
        public void BeginInit() { initCount++; }
        public void EndInit() { if (initCount > 0 && --initCount == 0) SyncPages(); }
        /// <summary>
        /// No mouse click raises CustomHeaderButtonClick or CloseButtonClick here, as one does in
        /// DevExpress; only these two methods raise them, and the close event gets the page as both
        /// Page and PrevPage.
        /// </summary>
        public void RaiseCustomHeaderButtonClick(DevExpress.XtraTab.Buttons.CustomHeaderButton button)
        {
            CustomHeaderButtonClick?.Invoke(this, new DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs(button, SelectedTabPage));
        }
        public void RaiseCloseButtonClick(XtraTabPage page) { CloseButtonClick?.Invoke(this, new DevExpress.XtraTab.ViewInfo.ClosePageButtonEventArgs(page, page)); }

        /// Shows the visible pages of TabPages, in order, keeping the selection where possible.
        internal void SyncPages()
        {
            if (syncing) return;
            syncing = true;
            try
            {
                var selected = SelectedTabPage;
                var visible = TabPages.List.Where(p => p.PageVisible).ToList();
                var shown = base.TabPages.Cast<TabPage>().ToList();
                if (!shown.SequenceEqual(visible.Cast<TabPage>()))
                {
                    foreach (var p in shown) if (!visible.Contains(p)) base.TabPages.Remove(p);
                    for (int i = 0; i < visible.Count; i++)
                    {
                        if (i < base.TabPages.Count && base.TabPages[i] == visible[i]) continue;
                        if (base.TabPages.Contains(visible[i])) base.TabPages.Remove(visible[i]);
                        base.TabPages.Insert(i, visible[i]);
                    }
                }
                if (selected != null && visible.Contains(selected)) SelectedTab = selected;
            }
            finally { syncing = false; }
            var now = SelectedTabPage;
            if (now != current) { var prev = current; current = now; if (initCount == 0) SelectedPageChanged?.Invoke(this, new TabPageChangedEventArgs(prev, now)); }
        }

        protected override void OnSelecting(TabControlCancelEventArgs e)
        {
            base.OnSelecting(e);
            if (syncing || initCount > 0 || e.Cancel) return;
            var args = new TabPageChangingEventArgs(current, e.TabPage as XtraTabPage);
            SelectedPageChanging?.Invoke(this, args);
            e.Cancel = args.Cancel;
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (syncing) return;
            var now = SelectedTabPage;
            if (now == current) return;
            var prev = current; current = now;
            if (initCount == 0) SelectedPageChanged?.Invoke(this, new TabPageChangedEventArgs(prev, now));
        }
    }
}
