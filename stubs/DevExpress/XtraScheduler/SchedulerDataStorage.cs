/*
 * Holds appointment and resource collections and reloads both through RefreshData, but only once
 * every BeginInit or BeginUpdate has been matched by EndInit or EndUpdate, since all four share
 * one counter. Interval queries keep appointments that overlap the interval and that no
 * FilterAppointment handler cancels.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace DevExpress.XtraScheduler
{
    /// <summary>Holds the resources and appointments a scheduler shows, read from their data sources through the mappings.</summary>
    public class SchedulerDataStorage : Component, ISupportInitialize, ISchedulerStorageBase
    {
        int updating;
        public SchedulerDataStorage() { Appointments = new AppointmentStorage(this); Resources = new ResourceStorage(this); }
        public SchedulerDataStorage(IContainer container) : this() { container?.Add(this); }

        public AppointmentStorage Appointments { get; private set; }
        public ResourceStorage Resources { get; private set; }
        public bool EnableReminders { get; set; }
        public bool EnableTimeZones { get; set; }

        public event EventHandler<FetchAppointmentsEventArgs> FetchAppointments;
        public event EventHandler<PersistentObjectCancelEventArgs> FilterAppointment;
        public event EventHandler<PersistentObjectCancelEventArgs> FilterResource;
        public event EventHandler<PersistentObjectCancelEventArgs> AppointmentDeleting;
        public event EventHandler<PersistentObjectsEventArgs> AppointmentsChanged;
        public event EventHandler ResourceCollectionLoaded;
        public event EventHandler AppointmentCollectionLoaded;

        public void BeginInit() { updating++; }
        public void EndInit() { if (updating > 0) updating--; RefreshData(); }
        public void BeginUpdate() { updating++; }
        public void EndUpdate() { if (updating > 0) updating--; RefreshData(); }

        /// <summary>Reloads resources and appointments from their data sources.</summary>
        public void RefreshData()
        {
            if (updating > 0) return;
            Resources.Load();
            ResourceCollectionLoaded?.Invoke(this, EventArgs.Empty);
            Appointments.Load();
            AppointmentCollectionLoaded?.Invoke(this, EventArgs.Empty);
            Changed?.Invoke(this, EventArgs.Empty);
        }
        internal event EventHandler Changed;

        /// <summary>Appointments that overlap the interval, after FetchAppointments and the FilterAppointment handlers.</summary>
        public AppointmentBaseCollection GetAppointments(TimeInterval interval)
        {
            FetchAppointments?.Invoke(this, new FetchAppointmentsEventArgs(interval));
            var result = new AppointmentBaseCollection();
            foreach (var a in Appointments.Items)
                if (a.Start < interval.End && a.End > interval.Start && !Filtered(a, FilterAppointment)) result.Add(a);
            return result;
        }
        public AppointmentBaseCollection GetAppointments(DateTime start, DateTime end) { return GetAppointments(new TimeInterval(start, end)); }
        /// The flag asks for recurring series too; appointments here do not recur.
        public AppointmentBaseCollection GetAppointments(DateTime start, DateTime end, bool recurring) { return GetAppointments(start, end); }

        /// <summary>Resources the FilterResource handlers keep.</summary>
        internal IEnumerable<Resource> VisibleResources() { return Resources.Items.Where(r => r.Visible && !Filtered(r, FilterResource)); }

        bool Filtered(object o, EventHandler<PersistentObjectCancelEventArgs> handler)
        {
            if (handler == null) return false;
            var e = new PersistentObjectCancelEventArgs(o);
            handler(this, e);
            return e.Cancel;
        }

        internal bool ConfirmDelete(Appointment a)
        {
            var e = new PersistentObjectCancelEventArgs(a);
            AppointmentDeleting?.Invoke(this, e);
            return !e.Cancel;
        }
        internal void RaiseAppointmentsChanged(Appointment a) { AppointmentsChanged?.Invoke(this, new PersistentObjectsEventArgs(new[] { a })); }

        /// <summary>Colour of an appointment label (its index in Appointments.Labels).</summary>
        public System.Drawing.Color GetLabelColor(object labelId)
        {
            int i = labelId == null ? -1 : Convert.ToInt32(labelId);
            return i >= 0 && i < Appointments.Labels.Count && Appointments.Labels[i] is System.Drawing.Color c ? c : System.Drawing.Color.Empty;
        }
        public object GetObjectRow(Appointment appointment) { return appointment?.Row; }
        public object GetObjectRow(Resource resource) { return resource?.Row; }
        public Appointment CreateAppointment(AppointmentType type) { return new Appointment { Type = type }; }
        public Appointment CreateAppointment(AppointmentType type, DateTime start, DateTime end) { return new Appointment { Type = type, Start = start, End = end }; }
    }
}
