using System.Drawing;

namespace DevExpress.XtraBars.Alerter
{
    // Caption, text and image of one alert.
    public class AlertInfo
    {
        public AlertInfo(string caption, string text) { Caption = caption; Text = text; }
        public AlertInfo(string caption, string text, Image image) : this(caption, text) { Image = image; }
        public string Caption { get; set; }
        public string Text { get; set; }
        public string HotTrackedText { get; set; }
        public Image Image { get; set; }
        public DevExpress.Utils.Svg.SvgImage SvgImage { get; set; }
        public object Tag { get; set; }
        public bool AutoCloseFormOnClick { get; set; } = true;
    }
}
