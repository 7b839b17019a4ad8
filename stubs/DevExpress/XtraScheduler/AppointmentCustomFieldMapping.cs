using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A custom appointment field and the data member it reads.</summary>
    public class AppointmentCustomFieldMapping
    {
        public AppointmentCustomFieldMapping() { }
        public AppointmentCustomFieldMapping(string name, string member) { Name = name; Member = member; }
        public AppointmentCustomFieldMapping(string name, string member, FieldValueType valueType) : this(name, member) { ValueType = valueType; }
        public string Name { get; set; }
        public string Member { get; set; }
        public FieldValueType ValueType { get; set; }
    }
}
