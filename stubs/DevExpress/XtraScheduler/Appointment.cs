using System;
using System.ComponentModel;
using System.Collections.Generic;

namespace DevExpress.XtraScheduler
{
    /// <summary>An appointment: interval, subject, resource, label and status, and the data row it came from.</summary>
    public class Appointment : IPersistentObject
    {
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public TimeSpan Duration { get { return End - Start; } set { End = Start + value; } }
        public string Subject { get; set; } = "";
        public string Description { get; set; } = "";
        public string Location { get; set; } = "";
        public bool AllDay { get; set; }
        /// <summary>The first of ResourceIds; setting it leaves it the only one.</summary>
        public object ResourceId { get { return ResourceIds.Count > 0 ? ResourceIds[0] : EmptyResourceId.Id; } set { ResourceIds.Clear(); ResourceIds.Add(value); } }
        /// <summary>The resources the appointment is shown on (several when the storage shares resources).</summary>
        public AppointmentResourceIdCollection ResourceIds { get; private set; } = new AppointmentResourceIdCollection();
        public object LabelKey { get; set; }
        public object StatusKey { get; set; }
        public int LabelId { get { return LabelKey == null ? 0 : Convert.ToInt32(LabelKey); } set { LabelKey = value; } }
        public int StatusId { get { return StatusKey == null ? 0 : Convert.ToInt32(StatusKey); } set { StatusKey = value; } }
        public object Id { get; internal set; }
        public AppointmentType Type { get; set; }
        public Dictionary<string, object> CustomFields { get; } = new Dictionary<string, object>();
        internal object Row { get; set; }
    /// <summary>A custom field's value, else the named property of the data row.</summary>
    public object GetProperty(string name) { object v; return CustomFields.TryGetValue(name, out v) ? v : DevExpress.Data.DataValues.Get(Row, name); }
        public object GetRow(ISchedulerStorageBase storage) { return Row; }
        public object GetSourceObject(ISchedulerStorageBase storage) { return Row; }
        public Appointment Copy() { var a = (Appointment)MemberwiseClone(); a.ResourceIds = new AppointmentResourceIdCollection(); foreach (var id in ResourceIds) a.ResourceIds.Add(id); return a; }
        public bool IsRecurring { get { return Type == AppointmentType.Pattern || Type == AppointmentType.Occurrence; } }
    }
}
