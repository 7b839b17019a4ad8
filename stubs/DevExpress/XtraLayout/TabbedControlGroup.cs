using System;
using System.ComponentModel;
using System.Linq;

namespace DevExpress.XtraLayout
{
    // Layout tabs: only the selected page's controls are shown. No SelectedPageChanged while it is initialised.
    public class TabbedControlGroup : BaseLayoutItem, ISupportInitialize
    {
        LayoutControlGroup selected;
        int initCount;
        public new void BeginInit() { initCount++; }
        public new void EndInit() { if (initCount > 0) initCount--; }
        public TabbedControlGroup() { TabPages = new LayoutGroupItemCollection(null); }
        public event LayoutTabPageChangedEventHandler SelectedPageChanged;
        public LayoutGroupItemCollection TabPages { get; private set; }
        public XtraTab.PageAppearance AppearanceTabPage { get; } = new XtraTab.PageAppearance();
        public LayoutControlGroup SelectedTabPage
        {
            get { return selected ?? TabPages.OfType<LayoutControlGroup>().FirstOrDefault(); }
            set
            {
                var prev = SelectedTabPage;
                selected = value;
                if (prev != value) { ShowPage(); if (initCount == 0) SelectedPageChanged?.Invoke(this, new LayoutTabPageChangedEventArgs(prev as LayoutGroup, value as LayoutGroup)); }
            }
        }
        public int SelectedTabPageIndex
        {
            get { return TabPages.IndexOf(SelectedTabPage); }
            set { if (value >= 0 && value < TabPages.Count) SelectedTabPage = TabPages[value] as LayoutControlGroup; }
        }

        /// Shows the controls of the selected page and hides those of the others.
        internal void ShowPage()
        {
            foreach (var page in TabPages.OfType<LayoutControlGroup>())
                foreach (var item in LayoutControl.AllItems(page).OfType<LayoutControlItem>())
                    if (item.Control != null) item.Control.Visible = page == SelectedTabPage && item.Visible;
        }
    }
}
