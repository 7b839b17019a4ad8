using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace DevExpress.DataAccess.Native.Excel
{
    // The rows and columns read from a worksheet; binds like a list of rows with one property per column.
    public class DataView : List<ViewRow>, ITypedList
    {
        public DataView(string[] names, IList<object[]> rows)
        {
            AddRange(rows.Select((r, i) => new ViewRow(r) { Index = i }));
            Columns = names.Select((n, i) => new ViewColumn(n, i, TypeOf(i))).ToList();
        }
        public List<ViewColumn> Columns { get; }

        Type TypeOf(int column)
        {
            var types = this.Select(r => r[column]).Where(v => v != null).Select(v => v.GetType()).Distinct().ToList();
            return types.Count == 1 ? types[0] : typeof(object);
        }

        public PropertyDescriptorCollection GetItemProperties(PropertyDescriptor[] listAccessors) => new PropertyDescriptorCollection(Columns.Cast<PropertyDescriptor>().ToArray());
        public string GetListName(PropertyDescriptor[] listAccessors) => "";
    }
}
