using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    // Shows tool tips for the controls it serves: asks GetActiveObjectInfo what to show under the mouse,
    // raises BeforeShow, then shows the text in a Windows Forms tool tip.
    public class ToolTipController : Component
    {
        static ToolTipController defaultController;
        readonly ToolTip tip = new ToolTip();
        readonly Dictionary<Control, string> texts = new Dictionary<Control, string>();
        readonly HashSet<Control> hooked = new HashSet<Control>();

        public ToolTipController() { }
        public ToolTipController(IContainer container) { container?.Add(this); }
        public static ToolTipController DefaultController { get { return defaultController ?? (defaultController = new ToolTipController()); } }

        public event ToolTipControllerGetActiveObjectInfoEventHandler GetActiveObjectInfo;
        public event ToolTipControllerBeforeShowEventHandler BeforeShow;
        public event HyperlinkClickEventHandler HyperlinkClick;

        public object ActiveObject { get; private set; }
        public ToolTipType ToolTipType { get; set; }
        public ToolTipLocation ToolTipLocation { get; set; }
        public ToolTipAnchor ToolTipAnchor { get; set; }
        public ToolTipIconType IconType { get; set; }
        public DefaultBoolean CloseOnClick { get; set; }
        public bool AllowHtmlText { get; set; }
        public bool KeepWhileHovered { get; set; }
        public bool Rounded { get; set; }
        public bool ShowBeak { get; set; }
        public bool Active { get; set; } = true;
        public int InitialDelay { get { return tip.InitialDelay; } set { tip.InitialDelay = Math.Max(1, value); } }
        public int AutoPopDelay { get { return tip.AutoPopDelay; } set { tip.AutoPopDelay = Math.Max(1, value); } }
        public int ReshowDelay { get { return tip.ReshowDelay; } set { tip.ReshowDelay = Math.Max(1, value); } }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceTitle { get; } = new AppearanceObject();

        public void SetToolTip(Control control, string text) { texts[control] = text; Hook(control); }
        public string GetToolTip(Control control) { string s; return texts.TryGetValue(control, out s) ? s : null; }
        /// <summary>
        /// Shows the super tip only as its plain ToString text, not as the formatted tip the
        /// library draws.
        /// </summary>
        public void SetSuperTip(Control control, SuperToolTip tipInfo) { SetToolTip(control, tipInfo == null ? null : tipInfo.ToString()); }
        /// <summary>
        /// These three setters are empty here, where the library keeps a title, icon and HTML
        /// setting for each control.
        /// </summary>
        public void SetTitle(Control control, string title) { }
        public void SetToolTipIconType(Control control, ToolTipIconType type) { }
        public void SetAllowHtmlText(Control control, DefaultBoolean value) { }

        /// Starts serving a control (editors and grids hand themselves over through their ToolTipController property).
        public void AddClientControl(Control control) { Hook(control); }
        public void RemoveClientControl(Control control) { if (hooked.Remove(control)) control.MouseMove -= OnMouseMove; }

        public void ShowHint(string text) { ShowHint(text, Control.MousePosition); }
        public void ShowHint(string text, Point screenPoint)
        {
            var f = Form.ActiveForm;
            if (f != null && !string.IsNullOrEmpty(text)) tip.Show(text, f, f.PointToClient(screenPoint), AutoPopDelay);
        }
        public void ShowHint(ToolTipControlInfo info) { ShowHint(info.Text); }
        public void ShowHint(ToolTipControllerShowEventArgs args) { ShowHint(args.ToolTip); }
        public void HideHint() { var f = Form.ActiveForm; if (f != null) tip.Hide(f); }

        void Hook(Control control)
        {
            if (control == null || !hooked.Add(control)) return;
            control.MouseMove += OnMouseMove;
            control.MouseLeave += (s, e) => tip.Hide(control);
        }

        void OnMouseMove(object sender, MouseEventArgs e)
        {
            var control = (Control)sender;
            if (!Active) return;
            var args = new ToolTipControllerGetActiveObjectInfoEventArgs(control, null, null, e.Location);
            GetActiveObjectInfo?.Invoke(this, args);
            string text = args.Info != null ? args.Info.Text : GetToolTip(control);
            object obj = args.Info != null ? args.Info.Object : control;
            if (Equals(obj, ActiveObject)) return;
            ActiveObject = obj;
            if (args.Info != null && args.Info.SuperTip != null && string.IsNullOrEmpty(text)) text = args.Info.SuperTip.ToString();
            var show = new ToolTipControllerShowEventArgs(obj, text) { SelectedControl = control, SuperTip = args.Info?.SuperTip, IconType = args.Info != null ? args.Info.IconType : IconType };
            BeforeShow?.Invoke(this, show);
            // The Windows Forms tip shows at once, 16 pixels off the cursor, without waiting for
            // InitialDelay as the library does, and HTML text, icons and titles are not drawn.
            if (show.Show && !string.IsNullOrEmpty(show.ToolTip) && !show.AutoHide) tip.Show(show.ToolTip, control, e.Location.X + 16, e.Location.Y + 16);
            else if (show.Show && !string.IsNullOrEmpty(show.ToolTip)) tip.Show(show.ToolTip, control, e.Location.X + 16, e.Location.Y + 16, AutoPopDelay);
            else tip.Hide(control);
        }

        /// Lets a caller report a link click in a tool tip's text.
        public void OnHyperlinkClick(string link) { HyperlinkClick?.Invoke(this, new HyperlinkClickEventArgs { Link = link, Text = link }); }
    }

    public delegate void ToolTipControllerGetActiveObjectInfoEventHandler(object sender, ToolTipControllerGetActiveObjectInfoEventArgs e);
    public delegate void ToolTipControllerBeforeShowEventHandler(object sender, ToolTipControllerShowEventArgs e);
    public delegate void HyperlinkClickEventHandler(object sender, HyperlinkClickEventArgs e);
}
