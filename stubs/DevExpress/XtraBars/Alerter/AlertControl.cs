using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars.Alerter
{
    // Shows alerts in the bottom-right corner of the screen (or where BeforeFormShow puts them).
    public class AlertControl : Component
    {
        public AlertControl() { }
        public AlertControl(IContainer container) { container?.Add(this); }
        public event AlertFormLoadEventHandler FormLoad;
        public event AlertFormEventHandler BeforeFormShow;
        public event AlertClickEventHandler AlertClick;
        public event AlertFormEventHandler FormClosing;
        public List<AlertForm> AlertFormList { get; } = new List<AlertForm>();
        public bool ShowPinButton { get; set; } = true;
        public bool ShowCloseButton { get; set; } = true;
        public int AutoFormDelay { get; set; } = 7000;
        public bool AllowHtmlText { get; set; }

        public void Show(Form owner, string caption, string text) { Show(owner, new AlertInfo(caption, text)); }
        public void Show(Form owner, string caption, string text, Image image) { Show(owner, new AlertInfo(caption, text, image)); }
        public void Show(Form owner, AlertInfo info)
        {
            var form = new AlertForm(this, info);
            var area = Screen.PrimaryScreen.WorkingArea;
            // Stacks forms upward from the primary screen's lower right by the count of open
            // alerts, with no show effect, where the library places them by its FormLocation and
            // FormShowingEffect settings.
            form.Location = new Point(area.Right - form.Width - 8, area.Bottom - (form.Height + 8) * (AlertFormList.Count + 1));
            FormLoad?.Invoke(this, new AlertFormLoadEventArgs(form));
            var e = new AlertFormEventArgs(form);
            BeforeFormShow?.Invoke(this, e);
            if (e.Cancel) { form.Dispose(); return; }
            form.Location = e.Location;
            AlertFormList.Add(form);
            form.FormClosed += (s, a) => { AlertFormList.Remove(form); FormClosing?.Invoke(this, new AlertFormEventArgs(form)); };
            form.Show();
        }

        internal void RaiseAlertClick(AlertForm form)
        {
            AlertClick?.Invoke(this, new AlertClickEventArgs(form));
            if (form.Info.AutoCloseFormOnClick && !form.IsDisposed) form.Close();
        }
    }
}
