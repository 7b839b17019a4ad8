using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking2010
{
    // A row of buttons; a click raises ButtonClick and the panel's Click.
    public class WindowsUIButtonPanel : FlowLayoutPanel
    {
        Orientation orientation;
        public WindowsUIButtonPanel() { Buttons.Changed += (s, e) => Build(); }
        public event ButtonEventHandler ButtonClick;
        public event ButtonEventHandler ButtonChecked;
        public BaseButtonCollection Buttons { get; } = new BaseButtonCollection();
        public Orientation Orientation { get { return orientation; } set { orientation = value; FlowDirection = value == Orientation.Vertical ? FlowDirection.TopDown : FlowDirection.LeftToRight; } }
        public bool UseButtonBackgroundImages { get; set; }
        public DevExpress.Utils.AppearanceObject AppearanceButton { get; } = new DevExpress.Utils.AppearanceObject();

        void Build()
        {
            SuspendLayout();
            Controls.Clear();
            foreach (var ib in Buttons)
            {
                var b = ib as WindowsUIButton;
                if (b != null && !b.Visible) continue;
                // ToolTip and ImageLocation are ignored in this stub, so the image always sits
                // above the text; DevExpress places it by ImageLocation and shows the tooltip.
                var btn = new Button { Text = b == null || b.UseCaption ? ib.Caption : "", Image = b == null ? null : b.Image, Enabled = ib.Enabled, AutoSize = true, TextImageRelation = TextImageRelation.ImageAboveText, AllowDrop = AllowDrop };
                if (b != null && b.Width > 0) { btn.AutoSize = false; btn.Width = b.Width; }
                var button = ib;
                btn.Click += (s, e) =>
                {
                    var wb = button as WindowsUIButton;
                    if (wb != null && wb.Style == ButtonStyle.CheckButton) { wb.Checked = !wb.Checked; ButtonChecked?.Invoke(this, new ButtonEventArgs(button)); }
                    ButtonClick?.Invoke(this, new ButtonEventArgs(button));
                    OnClick(e);
                };
                btn.DragEnter += (s, e) => OnDragEnter(e);
                btn.DragDrop += (s, e) => OnDragDrop(e);
                btn.DragOver += (s, e) => OnDragOver(e);
                Controls.Add(btn);
            }
            ResumeLayout();
        }
    }
}
