using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Whether appointment times show.</summary>
    public enum AppointmentTimeVisibility { Auto, Always, Never }
}
