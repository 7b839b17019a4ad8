using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>A drawn day or resource header.</summary>
    public class SchedulerHeader : SelectableIntervalViewInfo
    {
        public string Caption { get; set; }
    public DevExpress.Utils.AppearanceObject CaptionAppearance { get; } = new DevExpress.Utils.AppearanceObject();
    public AppearanceObjectEx Appearance { get; } = new AppearanceObjectEx();
    public ViewInfoPainter Paint { get; } = new ViewInfoPainter();
    }
}
