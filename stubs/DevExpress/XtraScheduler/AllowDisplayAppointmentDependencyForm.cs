using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>When the dependency form shows.</summary>
    public enum AllowDisplayAppointmentDependencyForm { Auto, Always, Never }
}
