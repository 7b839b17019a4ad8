using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The interval whose appointments are about to be read; ForceReloadAppointments asks for a reload.</summary>
    public class FetchAppointmentsEventArgs : EventArgs
    {
        public FetchAppointmentsEventArgs(TimeInterval interval) { Interval = interval; }
        public TimeInterval Interval { get; private set; }
        public bool ForceReloadAppointments { get; set; }
    }
}
