namespace DevExpress.XtraScheduler
{
    /// <summary>The views a scheduler offers.</summary>
    public class SchedulerViewRepository
    {
        internal SchedulerViewRepository(SchedulerControl control)
        {
            DayView = new DayView(control); WorkWeekView = new WorkWeekView(control); WeekView = new WeekView(control);
            FullWeekView = new FullWeekView(control); MonthView = new MonthView(control); TimelineView = new TimelineView(control);
            GanttView = new GanttView(control); YearView = new YearView(control); AgendaView = new AgendaView(control);
        }
        public DayView DayView { get; private set; }
        public WorkWeekView WorkWeekView { get; private set; }
        public WeekView WeekView { get; private set; }
        public FullWeekView FullWeekView { get; private set; }
        public MonthView MonthView { get; private set; }
        public TimelineView TimelineView { get; private set; }
        public GanttView GanttView { get; private set; }
        public YearView YearView { get; private set; }
        public AgendaView AgendaView { get; private set; }

        internal SchedulerViewBase Get(SchedulerViewType type)
        {
            switch (type)
            {
                case SchedulerViewType.WorkWeek: return WorkWeekView;
                case SchedulerViewType.Week: return WeekView;
                case SchedulerViewType.FullWeek: return FullWeekView;
                case SchedulerViewType.Month: return MonthView;
                case SchedulerViewType.Timeline: return TimelineView;
                case SchedulerViewType.Gantt: return GanttView;
                case SchedulerViewType.Year: return YearView;
                case SchedulerViewType.Agenda: return AgendaView;
                default: return DayView;
            }
        }
    }
}
