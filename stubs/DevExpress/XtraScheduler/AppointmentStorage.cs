using System;
using System.Collections.Generic;
using DevExpress.Data;

namespace DevExpress.XtraScheduler
{
    /// <summary>The appointments of a storage: built from the data source rows through the mappings, or added directly.</summary>
    public class AppointmentStorage
    {
        readonly SchedulerDataStorage owner;
        object dataSource;
        internal AppointmentStorage(SchedulerDataStorage owner) { this.owner = owner; }

        public AppointmentMappingInfo Mappings { get; } = new AppointmentMappingInfo();
        public AppointmentCustomFieldMappingCollection CustomFieldMappings { get; } = new AppointmentCustomFieldMappingCollection();
        public AppointmentCollection Items { get; } = new AppointmentCollection();
        public AppointmentLabelCollection Labels { get; } = new AppointmentLabelCollection();
        public AppointmentStatusCollection Statuses { get; } = new AppointmentStatusCollection();
        public string DataMember { get; set; }
        public bool AutoReload { get; set; } = true;
        public bool ResourceSharing { get; set; }
        public int Count { get { return Items.Count; } }
        public Appointment this[int index] { get { return Items[index]; } }
        public object DataSource { get { return dataSource; } set { dataSource = value; owner.RefreshData(); } }

        internal void Load()
        {
            if (dataSource == null) return;
            Items.Clear();
            foreach (var row in DataValues.Rows(dataSource, DataMember))
            {
                var a = new Appointment { Row = row };
                var m = Mappings;
                a.Start = Convert.ToDateTime(Get(row, m.Start) ?? DateTime.MinValue);
                a.End = Convert.ToDateTime(Get(row, m.End) ?? a.Start);
                a.Subject = Convert.ToString(Get(row, m.Subject));
                a.Description = Convert.ToString(Get(row, m.Description));
                a.Location = Convert.ToString(Get(row, m.Location));
                a.AllDay = Convert.ToBoolean(Get(row, m.AllDay) ?? false);
                a.ResourceId = Get(row, m.ResourceId) ?? EmptyResourceId.Id;
                a.LabelKey = Get(row, m.Label);
                a.StatusKey = Get(row, m.Status);
                a.Id = Get(row, m.AppointmentId);
                foreach (var cf in CustomFieldMappings) a.CustomFields[cf.Name] = Get(row, cf.Member);
                Items.Add(a);
            }
        }
        /// <summary>Writes an appointment's interval and resource back to its data row through the mappings.</summary>
        internal void WriteBack(Appointment a)
        {
            if (a.Row == null) return;
            if (!string.IsNullOrEmpty(Mappings.Start)) DataValues.Set(a.Row, Mappings.Start, a.Start);
            if (!string.IsNullOrEmpty(Mappings.End)) DataValues.Set(a.Row, Mappings.End, a.End);
            if (!string.IsNullOrEmpty(Mappings.ResourceId) && a.ResourceId != EmptyResourceId.Id) DataValues.Set(a.Row, Mappings.ResourceId, a.ResourceId);
            owner.RaiseAppointmentsChanged(a);
        }

        static object Get(object row, string member) { return string.IsNullOrEmpty(member) ? null : DataValues.Get(row, member); }

        public void Add(Appointment appointment) { Items.Add(appointment); owner.RaiseAppointmentsChanged(appointment); }
        public void Remove(Appointment appointment) { if (owner.ConfirmDelete(appointment)) Items.Remove(appointment); }
        public object GetObjectRow(Appointment appointment) { return appointment?.Row; }
        public Appointment CreateAppointment(AppointmentType type) { return new Appointment { Type = type }; }
    }
}
