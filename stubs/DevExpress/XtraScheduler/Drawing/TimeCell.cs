using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>A drawn time cell.</summary>
    public class TimeCell : SelectableIntervalViewInfo
    {
        public DevExpress.Utils.AppearanceObject Appearance { get; } = new DevExpress.Utils.AppearanceObject();
    }
}
