using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>Appearance of a drawn scheduler element.</summary>
    public class AppearanceObjectEx : DevExpress.Utils.AppearanceObject
    {
        public System.Drawing.FontStyle FontStyleDelta { get; set; }
    public DevExpress.Utils.AppearanceObject HeaderCaption { get; } = new DevExpress.Utils.AppearanceObject();
    }
}
