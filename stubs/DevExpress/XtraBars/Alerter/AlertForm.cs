using System;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Alerter
{
    // Small window in a screen corner showing an alert; it closes itself after the control's
    // delay unless pinned. Clicking the text raises the control's AlertClick.
    public class AlertForm : Form
    {
        readonly Timer timer = new Timer();
        public AlertForm(AlertControl owner, AlertInfo info)
        {
            Info = info;
            FormBorderStyle = FormBorderStyle.FixedToolWindow; ShowInTaskbar = false; TopMost = true; StartPosition = FormStartPosition.Manual;
            Size = new Size(320, 110);
            Text = info.Caption;
            var picture = new PictureBox { Dock = DockStyle.Left, Width = info.Image != null || info.SvgImage != null ? 48 : 0, SizeMode = PictureBoxSizeMode.CenterImage,
                Image = info.Image ?? (info.SvgImage == null ? null : DevExpress.Utils.Svg.SvgImageExtension.Render(info.SvgImage, new Size(32, 32))) };
            // Only the picture and the linked text are built, so the pin and close buttons are
            // never shown or clickable, unlike the library's alert window.
            var text = new LinkLabel { Dock = DockStyle.Fill, Text = info.Text, Padding = new Padding(6), LinkBehavior = LinkBehavior.HoverUnderline };
            text.LinkArea = new LinkArea(0, (info.Text ?? "").Length);
            text.LinkClicked += (s, e) => owner.RaiseAlertClick(this);
            Controls.Add(text);
            Controls.Add(picture);
            timer.Interval = Math.Max(1000, owner.AutoFormDelay);
            timer.Tick += (s, e) => { if (!Buttons.PinButton.Down) Close(); };
        }
        public AlertInfo Info { get; private set; }
        public AlertButtons Buttons { get; } = new AlertButtons();
        protected override void OnShown(EventArgs e) { base.OnShown(e); timer.Start(); }
        protected override void OnFormClosed(FormClosedEventArgs e) { timer.Dispose(); base.OnFormClosed(e); }
    }
}
