using System;
using System.ComponentModel;
using System.Linq;

namespace DevExpress.DataAccess.Native.Excel
{
    // A column of an Excel data view; reads its value from a row.
    public class ViewColumn : PropertyDescriptor
    {
        readonly int index; readonly Type type; readonly System.Collections.IList values;
        internal ViewColumn(string name, int index, Type type) : base(name, new Attribute[0]) { this.index = index; this.type = type; }
        /// <summary>A column of its own values, one per row of the view (values[i] for row i).</summary>
        public ViewColumn(string name, Type type, System.Collections.IList values) : this(name, -1, type) { this.values = values; }
        public int Index => index;
        public override Type ComponentType => typeof(ViewRow);
        public override bool IsReadOnly => true;
        public override Type PropertyType => type;
        public override bool CanResetValue(object component) => false;
        public override object GetValue(object component) => values != null ? values[((ViewRow)component).Index] : ((ViewRow)component)[index];
        public override void ResetValue(object component) { }
        public override void SetValue(object component, object value) => throw new NotSupportedException();
        public override bool ShouldSerializeValue(object component) => false;
    }
}
