using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking
{
    // Panel docked to an edge of its form, with a caption and a close button.
    public class DockPanel : Panel
    {
        readonly Label caption = new Label { Dock = DockStyle.Top, Height = 20, TextAlign = ContentAlignment.MiddleLeft, BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText };
        readonly Button close = new Button { Text = "\u00D7", Width = 20, Dock = DockStyle.Right, FlatStyle = FlatStyle.Flat };
        DockingStyle dock = DockingStyle.Left;
        DockVisibility visibility;

        public DockPanel()
        {
            close.FlatAppearance.BorderSize = 0;
            close.Click += (s, e) => Close();
            caption.Controls.Add(close);
            base.Controls.Add(caption);
            Size = new Size(200, 200);
        }
        public event DockPanelEventHandler ClosingPanel;
        public event DockPanelEventHandler ClosedPanel;
        public Guid ID { get; set; }
        public DockPanelOptions Options { get; } = new DockPanelOptions();
        public Size OriginalSize { get; set; }
        public Size FloatSize { get; set; }
        public Point FloatLocation { get; set; }
        public DockingStyle SavedDock { get; set; }
        public int SavedIndex { get; set; }
        public string TabText { get; set; }
        public string Hint { get; set; }
        public DockManager DockManager { get; internal set; }
        public ControlContainer ControlContainer { get { return Controls.OfType<ControlContainer>().FirstOrDefault(); } }
        public DevExpress.XtraBars.BarItemImageOptions ImageOptions { get; } = new DevExpress.XtraBars.BarItemImageOptions();
        public override string Text { get { return base.Text; } set { base.Text = value; caption.Text = value; } }
        public new DockingStyle Dock
        {
            get { return dock; }
            set
            {
                dock = value;
                switch (value)
                {
                    case DockingStyle.Top: base.Dock = DockStyle.Top; break;
                    case DockingStyle.Bottom: base.Dock = DockStyle.Bottom; break;
                    case DockingStyle.Right: base.Dock = DockStyle.Right; break;
                    case DockingStyle.Fill: base.Dock = DockStyle.Fill; break;
                    // Float only undocks the panel in place; unlike DevExpress, no floating window
                    // is created.
                    case DockingStyle.Float: base.Dock = DockStyle.None; break;
                    default: base.Dock = DockStyle.Left; break;
                }
            }
        }
        public DockVisibility Visibility { get { return visibility; } set { visibility = value; base.Visible = value != DockVisibility.Hidden; } }
        public new bool Visible { get { return base.Visible; } set { base.Visible = value; visibility = value ? (visibility == DockVisibility.Hidden ? DockVisibility.Visible : visibility) : DockVisibility.Hidden; } }

        public new void Show() { Visibility = DockVisibility.Visible; BringToFront(); }
        public new void Hide() { Visibility = DockVisibility.Hidden; }
        public void HideImmediately() { Hide(); }
        public void Close()
        {
            var e = new DockPanelCancelEventArgs(this);
            ClosingPanel?.Invoke(this, e);
            if (e.Cancel) return;
            Hide();
            ClosedPanel?.Invoke(this, e);
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control != caption) caption.SendToBack();
            if (e.Control is ControlContainer) e.Control.BringToFront();
        }
        protected override void OnLayout(LayoutEventArgs levent) { close.Visible = Options.ShowCloseButton; base.OnLayout(levent); }
    }

    public class DockPanelEventArgs : EventArgs
    {
        public DockPanelEventArgs(DockPanel panel) { Panel = panel; }
        public DockPanel Panel { get; private set; }
    }
    public class DockPanelCancelEventArgs : DockPanelEventArgs
    {
        public DockPanelCancelEventArgs(DockPanel panel) : base(panel) { }
        public bool Cancel { get; set; }
    }
    public delegate void DockPanelEventHandler(object sender, DockPanelEventArgs e);
}
