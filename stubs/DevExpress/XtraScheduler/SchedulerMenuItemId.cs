using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Identifies a scheduler menu or menu item.</summary>
    public enum SchedulerMenuItemId { Custom, DefaultMenu, AppointmentMenu, RulerMenu, NewAppointment, NewAllDayEvent, NewRecurringAppointment, OpenAppointment, DeleteAppointment, EditSeries, SwitchViewMenu, GotoToday, GotoDate, LabelSubMenu, StatusSubMenu }
}
