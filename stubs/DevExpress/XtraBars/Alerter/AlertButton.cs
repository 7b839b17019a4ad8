namespace DevExpress.XtraBars.Alerter
{
    // A button of an alert window; the pin button keeps the window open while down.
    public class AlertButton
    {
        public bool Down { get; private set; }
        public bool Visible { get; set; } = true;
        public void SetDown(bool down) { Down = down; }
    }
}
