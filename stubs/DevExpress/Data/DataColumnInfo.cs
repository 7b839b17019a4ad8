/*
 * Takes name, caption and type from the wrapped property descriptor; Controller and
 * UnboundExpression give null, and Columns starts empty.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;

namespace DevExpress.Data
{
    /// <summary>A data column described by a property descriptor.</summary>
    public class DataColumnInfo : IDataColumnInfo
    {
        readonly PropertyDescriptor property;
        public DataColumnInfo(PropertyDescriptor property) : this(property, false) { }
        public DataColumnInfo(PropertyDescriptor property, bool allowAutoExpand) { this.property = property; AllowAutoExpand = allowAutoExpand; }
        public PropertyDescriptor PropertyDescriptor { get { return property; } }
        public bool AllowAutoExpand { get; private set; }
        public string Caption { get { return string.IsNullOrEmpty(property.DisplayName) ? property.Name : property.DisplayName; } }
        public List<IDataColumnInfo> Columns { get; } = new List<IDataColumnInfo>();
        public DataControllerBase Controller { get { return null; } }
        public string FieldName { get { return property.Name; } }
        public Type FieldType { get { return property.PropertyType; } }
        public string Name { get { return property.Name; } }
        public string UnboundExpression { get { return null; } }
    }
}
