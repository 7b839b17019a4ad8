using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A custom resource field and the data member it reads.</summary>
    public class ResourceCustomFieldMapping
    {
        public ResourceCustomFieldMapping() { }
        public ResourceCustomFieldMapping(string name, string member) { Name = name; Member = member; }
        public ResourceCustomFieldMapping(string name, string member, FieldValueType valueType) : this(name, member) { ValueType = valueType; }
        public string Name { get; set; }
        public string Member { get; set; }
        public FieldValueType ValueType { get; set; }
    }
}
