using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How appointment times show.</summary>
    public enum AppointmentTimeDisplayType { Auto, Clock, Text }
}
