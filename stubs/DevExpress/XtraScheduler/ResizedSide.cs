using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Which end of an appointment is resized.</summary>
    public enum ResizedSide { AtStartTime, AtEndTime }
}
