using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How appointments snap to cells.</summary>
    public enum AppointmentSnapToCellsMode { Auto, Always, Never, Disabled }
}
