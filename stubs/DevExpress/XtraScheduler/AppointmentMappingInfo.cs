using System;

namespace DevExpress.XtraScheduler
{
    /// <summary>Which data fields hold the appointment values.</summary>
    public class AppointmentMappingInfo : MappingInfoBase
    {
        public string AppointmentId { get { return Get(); } set { Set(value); } }
        public string Start { get { return Get(); } set { Set(value); } }
        public string End { get { return Get(); } set { Set(value); } }
        public string Subject { get { return Get(); } set { Set(value); } }
        public string Description { get { return Get(); } set { Set(value); } }
        public string Location { get { return Get(); } set { Set(value); } }
        public string AllDay { get { return Get(); } set { Set(value); } }
        public string ResourceId { get { return Get(); } set { Set(value); } }
        public string Label { get { return Get(); } set { Set(value); } }
        public string Status { get { return Get(); } set { Set(value); } }
        public string Type { get { return Get(); } set { Set(value); } }
        public string RecurrenceInfo { get { return Get(); } set { Set(value); } }
        public string ReminderInfo { get { return Get(); } set { Set(value); } }
        public string PercentComplete { get { return Get(); } set { Set(value); } }
    }
}
