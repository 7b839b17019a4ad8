using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Kind of scheduler view.</summary>
    public enum SchedulerViewType { Day, Week, Month, WorkWeek, Timeline, FullWeek, Gantt, Agenda, Year }
}
