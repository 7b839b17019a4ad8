namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Opens the form for a new appointment.</summary>
    public class NewAppointmentItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.CreateAppointment(false, false); }
    }
}
