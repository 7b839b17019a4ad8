using System;
using System.ComponentModel;
using DevExpress.Utils;

namespace DevExpress.XtraScheduler
{
    /// <summary>Appearances of a scheduler.</summary>
    public class SchedulerAppearance
    {
        public AppearanceObject Appointment { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
    }
}
