namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Opens the form for a new recurring appointment.</summary>
    public class NewRecurringAppointmentItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.CreateAppointment(false, true); }
    }
}
