using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Xml.Linq;
using DevExpress.Data;

namespace DevExpress.XtraScheduler
{
    /// <summary>The appointments of a storage: built from the data source rows through the mappings, or added directly.</summary>
    public class AppointmentStorage
    {
        readonly SchedulerDataStorage owner;
        object dataSource;
        internal AppointmentStorage(SchedulerDataStorage owner) { this.owner = owner; Mappings.Changed += owner.RefreshData; }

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
        /// <summary>With AutoReload the appointments are read again whenever a bound list reports a change.</summary>
        public object DataSource
        {
            get { return dataSource; }
            set
            {
                if (dataSource is IBindingList old) old.ListChanged -= OnListChanged;
                dataSource = value;
                if (value is IBindingList list) list.ListChanged += OnListChanged;
                owner.RefreshData();
            }
        }
        void OnListChanged(object sender, ListChangedEventArgs e) { if (AutoReload) owner.RefreshData(); }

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
                var resource = Get(row, m.ResourceId);
                if (ResourceSharing && resource is string markup) { a.ResourceIds.Clear(); foreach (var id in ParseResourceIds(markup)) a.ResourceIds.Add(id); }
                else a.ResourceId = resource ?? EmptyResourceId.Id;
                a.LabelKey = Get(row, m.Label);
                a.StatusKey = Get(row, m.Status);
                // The Type, RecurrenceInfo, ReminderInfo and PercentComplete mappings are never
                // read here, so every loaded appointment stays Normal and not recurring, unlike
                // DevExpress, which reads them.
                a.Id = Get(row, m.AppointmentId);
                foreach (var cf in CustomFieldMappings) a.CustomFields[cf.Name] = Get(row, cf.Member);
                Items.Add(a);
            }
        }
        /// <summary>Writes an appointment's interval and resource back to its data row through the mappings.</summary>
        internal void WriteBack(Appointment a)
        {
            if (a.Row == null) return;
            // Only start, end and resource are written to the row here, unlike DevExpress, which
            // writes every mapped field back.
            if (!string.IsNullOrEmpty(Mappings.Start)) DataValues.Set(a.Row, Mappings.Start, a.Start);
            if (!string.IsNullOrEmpty(Mappings.End)) DataValues.Set(a.Row, Mappings.End, a.End);
            if (!string.IsNullOrEmpty(Mappings.ResourceId) && a.ResourceId != EmptyResourceId.Id) DataValues.Set(a.Row, Mappings.ResourceId, a.ResourceId);
            owner.RaiseAppointmentsChanged(a);
        }

        /// <summary>The ids of a shared appointment's resource list, written as &lt;ResourceIds&gt;&lt;ResourceId Type="System.Int32" Value="3"/&gt;...&lt;/ResourceIds&gt;.</summary>
        static IEnumerable<object> ParseResourceIds(string markup)
        {
            if (string.IsNullOrWhiteSpace(markup)) yield break;
            foreach (var x in XElement.Parse(markup).Elements("ResourceId"))
                yield return Convert.ChangeType((string)x.Attribute("Value"), Type.GetType((string)x.Attribute("Type") ?? "System.String") ?? typeof(string), CultureInfo.InvariantCulture);
        }

        static object Get(object row, string member) { return string.IsNullOrEmpty(member) ? null : DataValues.Get(row, member); }

        public void Add(Appointment appointment) { Items.Add(appointment); owner.RaiseAppointmentsChanged(appointment); }
        public void Remove(Appointment appointment) { if (owner.ConfirmDelete(appointment)) Items.Remove(appointment); }
        public object GetObjectRow(Appointment appointment) { return appointment?.Row; }
        public Appointment CreateAppointment(AppointmentType type) { return new Appointment { Type = type }; }
    }
}
