using System;
using System.ComponentModel;
using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>The fields of a pivot grid.</summary>
    public class PivotGridFieldCollection : Collection<PivotGridField>
    {
        readonly PivotGridControl owner;
        public PivotGridFieldCollection(PivotGridControl owner) { this.owner = owner; }
        public PivotGridField this[string fieldName] { get { return this.FirstOrDefault(f => string.Equals(f.FieldName, fieldName, StringComparison.OrdinalIgnoreCase)) ?? this.FirstOrDefault(f => f.Name == fieldName); } }
        public void AddRange(PivotGridField[] fields) { foreach (var f in fields) Add(f); }
        public PivotGridField Add(string fieldName, PivotArea area) { var f = new PivotGridField(fieldName, area) { Caption = fieldName }; Add(f); return f; }
        public PivotGridField GetFieldByName(string name) { return this.FirstOrDefault(f => f.Name == name); }
    }
}
