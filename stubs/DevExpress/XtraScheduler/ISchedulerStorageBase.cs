using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>What a scheduler reads from its storage.</summary>
    public interface ISchedulerStorageBase
    {
        AppointmentBaseCollection GetAppointments(TimeInterval interval);
    }
}
