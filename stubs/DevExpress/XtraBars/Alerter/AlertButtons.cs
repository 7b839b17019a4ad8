namespace DevExpress.XtraBars.Alerter
{
    public class AlertButtons
    {
        public AlertButton PinButton { get; } = new AlertButton();
        public AlertButton CloseButton { get; } = new AlertButton();
    }
}
