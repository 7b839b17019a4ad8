using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>Kind of scheduler element at a point.</summary>
    [Flags] public enum SchedulerHitTest { None = 0, Cell = 1, AppointmentContent = 2, ResourceHeader = 4, DayHeader = 8, SelectionBarCell = 16, AllDayArea = 32, Undefined = 64, Appointment = 128, HorizontalScaleHeader = 256 }
}
