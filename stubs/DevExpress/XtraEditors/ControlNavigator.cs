using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    // Row navigator: a strip of the visible buttons; a click raises ButtonClick and, unless a
    // handler sets Handled, asks NavigatableControl to do the button's action.
    public class ControlNavigator : FlowLayoutPanel
    {
        public ControlNavigator()
        {
            Height = 24; WrapContents = false;
            Buttons.CustomButtons.Changed += (s, e) => Build();
            foreach (var b in Buttons.All) b.Changed += (s, e) => Build();
            Build();
        }
        public event NavigatorButtonClickEventHandler ButtonClick;
        public NavigatorButtons Buttons { get; } = new NavigatorButtons();
        public NavigatorCustomButtons CustomButtons { get { return Buttons.CustomButtons; } }
        public INavigatableControl NavigatableControl { get; set; }
        public string TextStringFormat { get; set; }
        /// <summary>
        /// This stub gives no button a tooltip, whatever this holds, while in DevExpress true shows
        /// each button's hint when the mouse rests on it.
        /// </summary>
        public bool ShowToolTips { get; set; }

        /// Raises ButtonClick, then does the button's action when nobody handled it.
        public void PerformClick(NavigatorButtonBase button)
        {
            var e = new NavigatorButtonClickEventArgs(button);
            ButtonClick?.Invoke(this, e);
            if (!e.Handled && button.ButtonType != NavigatorButtonType.Custom) NavigatableControl?.DoAction(button.ButtonType);
        }

        void Build()
        {
            SuspendLayout();
            // Each visible navigator button becomes a child WinForms Button of this panel and is
            // rebuilt on every change, whereas DevExpress paints its navigator buttons inside the
            // control itself without child controls.
            Controls.Clear();
            foreach (var b in Buttons.All)
            {
                if (!b.Visible) continue;
                var nb = b;
                var image = DevExpress.Utils.ImageCollection.GetImageListImage(Buttons.ImageList, b.ImageIndex);
                var btn = new Button { Text = image == null ? b.Text : "", Image = image, Width = 24, Height = 22, Enabled = b.Enabled, FlatStyle = FlatStyle.Flat, Margin = new Padding(1), TabStop = false };
                if (btn.Text.Length > 2) btn.Width = TextRenderer.MeasureText(btn.Text, Font).Width + 10;
                btn.Click += (s, e) => PerformClick(nb);
                Controls.Add(btn);
            }
            ResumeLayout();
        }
    }
}
