namespace DevExpress.XtraScheduler
{
    /// <summary>What a scheduler drag carries: the appointment the drag started on.</summary>
    public class SchedulerDragData
    {
        public SchedulerDragData(Appointment primaryAppointment) { PrimaryAppointment = primaryAppointment; }
        public Appointment PrimaryAppointment { get; private set; }
    }
}
