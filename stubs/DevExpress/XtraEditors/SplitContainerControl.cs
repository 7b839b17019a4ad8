using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public enum SplitFixedPanel { None, Panel1, Panel2 }
    public enum SplitPanelVisibility { Both, Panel1, Panel2 }
    public enum SplitCollapsePanel { None, Panel1, Panel2 }

    // Two panels with a splitter between them; Horizontal puts them side by side. SplitterPosition
    // is the size of the fixed panel (Panel1 unless FixedPanel is Panel2).
    public class SplitContainerControl : Panel, ISupportInitialize
    {
        readonly Splitter splitter = new Splitter();
        bool horizontal = true;
        int position = 100;
        SplitFixedPanel fixedPanel = SplitFixedPanel.Panel1;
        SplitPanelVisibility visibility;
        SplitCollapsePanel collapsePanel;
        bool collapsed;

        public SplitContainerControl()
        {
            Panel1 = new SplitGroupPanel { Name = "Panel1" };
            Panel2 = new SplitGroupPanel { Name = "Panel2" };
            splitter.SplitterMoved += (s, e) => position = horizontal ? Side.Width : Side.Height;
            Arrange();
        }

        public SplitGroupPanel Panel1 { get; private set; }
        public SplitGroupPanel Panel2 { get; private set; }
        /// <summary>
        /// FixedPanel None is treated as Panel1 here, so Panel1 keeps SplitterPosition. In
        /// DevExpress, None lets both panels resize in proportion with the control.
        /// </summary>
        SplitGroupPanel Side { get { return fixedPanel == SplitFixedPanel.Panel2 ? Panel2 : Panel1; } }
        SplitGroupPanel Rest { get { return fixedPanel == SplitFixedPanel.Panel2 ? Panel1 : Panel2; } }

        public bool Horizontal { get { return horizontal; } set { horizontal = value; Arrange(); } }
        public int SplitterPosition { get { return position; } set { position = value; Arrange(); } }
        public SplitFixedPanel FixedPanel { get { return fixedPanel; } set { fixedPanel = value; Arrange(); } }
        public SplitPanelVisibility PanelVisibility { get { return visibility; } set { visibility = value; Arrange(); } }
        public SplitCollapsePanel CollapsePanel { get { return collapsePanel; } set { collapsePanel = value; Arrange(); } }
        public bool Collapsed { get { return collapsed; } set { collapsed = value; Arrange(); } }
        public bool IsSplitterFixed { get { return !splitter.Enabled; } set { splitter.Enabled = !value; } }
        public bool ShowSplitGlyph { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        /// <summary>
        /// The remove accessor is empty, so -= leaves a handler attached in this stub. A DevExpress
        /// event detaches it.
        /// </summary>
        public event System.EventHandler SplitterPositionChanged { add { splitter.SplitterMoved += (s, e) => value(this, e); } remove { } }

        void Arrange()
        {
            SuspendLayout();
            Controls.Clear();
            var side = Side; var rest = Rest;
            var hideSide = visibility == (side == Panel1 ? SplitPanelVisibility.Panel2 : SplitPanelVisibility.Panel1)
                || (collapsed && collapsePanel != SplitCollapsePanel.None && (collapsePanel == SplitCollapsePanel.Panel1) == (side == Panel1));
            var hideRest = visibility == (rest == Panel1 ? SplitPanelVisibility.Panel2 : SplitPanelVisibility.Panel1)
                || (collapsed && collapsePanel != SplitCollapsePanel.None && (collapsePanel == SplitCollapsePanel.Panel1) == (rest == Panel1));
            var first = fixedPanel == SplitFixedPanel.Panel2 ? (horizontal ? DockStyle.Right : DockStyle.Bottom) : (horizontal ? DockStyle.Left : DockStyle.Top);
            rest.Dock = DockStyle.Fill;
            side.Dock = hideRest ? DockStyle.Fill : first;
            splitter.Dock = first;
            if (horizontal) side.Width = position; else side.Height = position;
            if (!hideRest) Controls.Add(rest);
            if (!hideSide && !hideRest) Controls.Add(splitter);
            if (!hideSide) Controls.Add(side);
            ResumeLayout();
        }

        public void BeginInit() { }
        public void EndInit() { Arrange(); }
    }
}
