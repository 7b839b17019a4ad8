using System;
using System.Drawing;

namespace DevExpress.XtraBars.Alerter
{
    // Arguments of alert events.
    public class AlertFormEventArgs : EventArgs
    {
        public AlertFormEventArgs(AlertForm form) { AlertForm = form; Location = form.Location; }
        public AlertForm AlertForm { get; private set; }
        public AlertInfo Info { get { return AlertForm.Info; } }
        public Point Location { get; set; }
        public bool Cancel { get; set; }
    }
    public delegate void AlertFormEventHandler(object sender, AlertFormEventArgs e);

    public class AlertFormLoadEventArgs : AlertFormEventArgs
    {
        public AlertFormLoadEventArgs(AlertForm form) : base(form) { }
        public AlertButtons Buttons { get { return AlertForm.Buttons; } }
    }
    public delegate void AlertFormLoadEventHandler(object sender, AlertFormLoadEventArgs e);

    public class AlertClickEventArgs : AlertFormEventArgs
    {
        public AlertClickEventArgs(AlertForm form) : base(form) { }
    }
    public delegate void AlertClickEventHandler(object sender, AlertClickEventArgs e);
}
