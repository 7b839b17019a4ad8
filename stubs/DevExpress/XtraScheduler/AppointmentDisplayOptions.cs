using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>What appointments show.</summary>
    public class AppointmentDisplayOptions
    {
        public bool AppointmentAutoHeight { get; set; }
        public AppointmentTimeVisibility StartTimeVisibility { get; set; }
        public AppointmentTimeVisibility EndTimeVisibility { get; set; }
        public AppointmentTimeDisplayType TimeDisplayType { get; set; }
        public bool ShowReminder { get; set; } = true;
        public bool ShowRecurrence { get; set; } = true;
        public bool ShowAppointmentStatusVertically { get; set; }
        public AppointmentStatusDisplayType StatusDisplayType { get; set; }
        public AppointmentContinueArrowDisplayType ContinueArrowDisplayType { get; set; }
        public AppointmentSnapToCellsMode SnapToCellsMode { get; set; }
        public PercentCompleteDisplayType PercentCompleteDisplayType { get; set; }
        public int AppointmentHeight { get; set; }
    public bool ShowClippedText { get; set; }
    }
}
