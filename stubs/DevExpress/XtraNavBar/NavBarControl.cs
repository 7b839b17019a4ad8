using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraNavBar
{
    // Navigation pane: a button per visible group at the bottom; the active group's control
    // container (or its links) fills the rest. Clicking a link raises LinkPressed and LinkClicked.
    public class NavBarControl : Panel, ISupportInitialize
    {
        readonly Panel buttons = new Panel { Dock = DockStyle.Bottom, Height = 0 };
        readonly Panel client = new Panel { Dock = DockStyle.Fill };
        readonly Label header = new Label { Dock = DockStyle.Top, Height = 26, TextAlign = ContentAlignment.MiddleLeft, Font = new Font(Control.DefaultFont, FontStyle.Bold) };
        NavBarGroup activeGroup;
        int initCount;

        public NavBarControl()
        {
            Groups = new NavGroupCollection(this);
            Items = new NavItemCollection(this);
            Groups.Changed += (s, e) => Rebuild();
            Items.Changed += (s, e) => Rebuild();
            base.Controls.Add(client);
            base.Controls.Add(header);
            base.Controls.Add(buttons);
        }

        public event NavBarLinkEventHandler LinkClicked;
        public event NavBarLinkEventHandler LinkPressed;
        public event NavBarGroupEventHandler ActiveGroupChanged;
        public event NavBarGroupCancelEventHandler ActiveGroupChanging;
        /// <summary>
        /// GroupExpanded and GroupCollapsed are never raised in this stub, while DevExpress raises
        /// them when a group expands or collapses.
        /// </summary>
        public event NavBarGroupEventHandler GroupExpanded;
        public event NavBarGroupEventHandler GroupCollapsed;
        public NavGroupCollection Groups { get; private set; }
        public NavItemCollection Items { get; private set; }
        public OptionsNavPane OptionsNavPane { get; } = new OptionsNavPane();
        /// <summary>
        /// LinkSelectionMode is stored but ignored here, so a click never changes a group's
        /// SelectedLinkIndex; in DevExpress the mode lets a click select the link.
        /// </summary>
        public LinkSelectionModeType LinkSelectionMode { get; set; }
        public string ContentButtonHint { get; set; }
        public bool ExplorerBarShowGroupButtons { get; set; }
        public string StoreDefaultPaintStyleName { get; set; }
        /// <summary>
        /// The paint style, view and image list settings are only stored in this stub, while
        /// DevExpress uses them to pick the control's look and to resolve image indexes.
        /// </summary>
        public object PaintStyleKind { get; set; }
        public object View { get; set; }
        public object SmallImages { get; set; }
        public object LargeImages { get; set; }
        public int NavigationPaneGroupClientHeight { get; set; }
        public bool NavigationPaneOverflowPanelUseSmallImages { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);

        public NavBarGroup ActiveGroup
        {
            get { return activeGroup; }
            set
            {
                if (activeGroup == value) return;
                var c = new NavBarGroupCancelEventArgs(value);
                ActiveGroupChanging?.Invoke(this, c);
                if (c.Cancel) return;
                activeGroup = value;
                ShowActiveGroup();
                ActiveGroupChanged?.Invoke(this, new NavBarGroupEventArgs(value));
            }
        }

        public void BeginInit() { initCount++; }
        public void EndInit() { if (initCount > 0) initCount--; Rebuild(); }
        public void BeginUpdate() { BeginInit(); }
        public void EndUpdate() { EndInit(); }

        internal void RaiseLinkClicked(NavBarItemLink link)
        {
            if (!link.Enabled) return;
            var e = new NavBarLinkEventArgs(link);
            link.Item.RaiseLinkPressed(e);
            LinkPressed?.Invoke(this, e);
            link.Item.RaiseLinkClicked(e);
            LinkClicked?.Invoke(this, e);
        }

        /// The link or group under a point of this control.
        public NavBarHitInfo CalcHitInfo(Point p)
        {
            var c = GetChildAtPoint(p);
            if (c == client) { var inner = client.GetChildAtPoint(client.PointToClient(PointToScreen(p))); if (inner is FlowLayoutPanel) inner = inner.GetChildAtPoint(inner.PointToClient(PointToScreen(p))); c = inner; }
            else if (c == buttons) c = buttons.GetChildAtPoint(buttons.PointToClient(PointToScreen(p)));
            var link = c == null ? null : c.Tag as NavBarItemLink;
            var group = c == null ? null : c.Tag as NavBarGroup;
            return new NavBarHitInfo(p, link, link != null ? link.Group : group ?? (c != null && c.Parent != buttons ? activeGroup : null));
        }

        void Rebuild()
        {
            if (initCount > 0) return;
            buttons.SuspendLayout();
            buttons.Controls.Clear();
            int h = 0;
            foreach (var g in Groups.Where(x => x.Visible).Reverse())
            {
                var group = g;
                var b = new Button { Text = g.Caption, Image = g.ImageOptions.GetImage(), ImageAlign = ContentAlignment.MiddleLeft, TextImageRelation = TextImageRelation.ImageBeforeText, Dock = DockStyle.Top, Height = 30, Tag = g, FlatStyle = FlatStyle.Flat, TextAlign = ContentAlignment.MiddleLeft };
                b.Click += (s, e) => ActiveGroup = group;
                buttons.Controls.Add(b);
                h += b.Height;
            }
            buttons.Height = h;
            buttons.ResumeLayout();
            if (activeGroup == null || !activeGroup.Visible || !Groups.Contains(activeGroup)) activeGroup = Groups.FirstOrDefault(x => x.Visible && x.Expanded) ?? Groups.FirstOrDefault(x => x.Visible);
            ShowActiveGroup();
        }

        void ShowActiveGroup()
        {
            client.SuspendLayout();
            foreach (Control c in client.Controls.Cast<Control>().ToArray()) { client.Controls.Remove(c); if (!(c is NavBarGroupControlContainer)) c.Dispose(); }
            header.Text = activeGroup == null ? "" : activeGroup.Caption;
            if (activeGroup != null)
            {
                if (activeGroup.ControlContainer != null && (activeGroup.GroupStyle == NavBarGroupStyle.ControlContainer || activeGroup.ItemLinks.Count == 0))
                {
                    activeGroup.ControlContainer.Dock = DockStyle.Fill;
                    activeGroup.ControlContainer.Visible = true;
                    client.Controls.Add(activeGroup.ControlContainer);
                }
                else
                {
                    var flow = new FlowLayoutPanel { Dock = DockStyle.Fill, FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoScroll = true };
                    foreach (var link in activeGroup.ItemLinks.Where(l => l.Visible))
                    {
                        var l = link;
                        var ll = new LinkLabel { Text = link.Caption, AutoSize = true, Tag = link, Enabled = link.Enabled, Image = link.Item.ImageOptions.GetImage(), ImageAlign = ContentAlignment.MiddleLeft, Padding = new Padding(link.Item.ImageOptions.GetImage() == null ? 0 : 18, 2, 0, 2) };
                        ll.LinkClicked += (s, e) => RaiseLinkClicked(l);
                        ll.MouseUp += (s, e) => OnMouseUp(new MouseEventArgs(e.Button, e.Clicks, PointToClient(ll.PointToScreen(e.Location)).X, PointToClient(ll.PointToScreen(e.Location)).Y, e.Delta));
                        flow.Controls.Add(ll);
                    }
                    client.Controls.Add(flow);
                }
            }
            client.ResumeLayout();
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            var container = e.Control as NavBarGroupControlContainer;
            if (container != null) { Controls.Remove(container); container.NavBar = this; if (initCount == 0) Rebuild(); }
        }
    }
}
