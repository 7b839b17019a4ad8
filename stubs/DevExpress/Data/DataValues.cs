/*
 * Gives the grid stubs one way to reach rows and fields: Rows turns a data source into an IList,
 * Get and Set follow dotted property paths through TypeDescriptor, and Fields lists the names a
 * row offers. DataRow and DataRowView cells map DBNull to null when read and null to DBNull when
 * written.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;

namespace DevExpress.Data
{
    /// <summary>Reads rows of any data source (DataTable, DataSet + member, BindingSource, lists, IQueryable) and their field values.</summary>
    internal static class DataValues
    {
        public static IList Rows(object dataSource, string dataMember)
        {
            if (dataSource == null) return new object[0];
            if (dataSource is DataSet ds)
                dataSource = string.IsNullOrEmpty(dataMember) ? (ds.Tables.Count > 0 ? ds.Tables[0] : null) : ds.Tables[dataMember];
            if (dataSource is DataTable dt) return dt.DefaultView;
            if (dataSource is IList list) return list;
            if (dataSource is IListSource ls) return ls.GetList();
            var result = new List<object>();
            if (dataSource is IEnumerable e) foreach (var o in e) result.Add(o);
            return result;
        }

        public static object Get(object row, string path, PropertyDescriptorCollection props = null)
        {
            if (row == null || string.IsNullOrEmpty(path)) return null;
            if (row is DataRowView rv) return rv.Row.Table.Columns.Contains(path) ? Null(rv[path]) : null;
            if (row is DataRow dr) return dr.Table.Columns.Contains(path) ? Null(dr[path]) : null;
            if (row is IDictionary<string, object> dict) return dict.TryGetValue(path, out var dv) ? dv : null;
            object current = row;
            foreach (var part in path.Split('.'))
            {
                if (current == null) return null;
                var pd = (props != null && current == row ? props : TypeDescriptor.GetProperties(current)).Find(part, true);
                if (pd == null) return null;
                current = pd.GetValue(current);
            }
            return current;
        }

        public static void Set(object row, string path, object value)
        {
            if (row == null || string.IsNullOrEmpty(path)) return;
            if (row is DataRowView rv) { rv[path] = value ?? DBNull.Value; return; }
            if (row is DataRow dr) { dr[path] = value ?? DBNull.Value; return; }
            int dot = path.LastIndexOf('.');
            object owner = dot < 0 ? row : Get(row, path.Substring(0, dot));
            if (owner == null) return;
            var pd = TypeDescriptor.GetProperties(owner).Find(dot < 0 ? path : path.Substring(dot + 1), true);
            if (pd == null || pd.IsReadOnly) return;
            if (value != null && !pd.PropertyType.IsInstanceOfType(value))
            {
                var t = Nullable.GetUnderlyingType(pd.PropertyType) ?? pd.PropertyType;
                value = t.IsEnum ? Enum.ToObject(t, value) : Convert.ChangeType(value, t);
            }
            pd.SetValue(owner, value);
        }

        /// <summary>Field names a row offers (columns of a DataTable or the public properties of the items).</summary>
        public static List<string> Fields(IList rows, object dataSource)
        {
            var names = new List<string>();
            if (rows is DataView dv) { foreach (DataColumn c in dv.Table.Columns) names.Add(c.ColumnName); return names; }
            PropertyDescriptorCollection props = null;
            if (rows is ITypedList tl) props = tl.GetItemProperties(null);
            else if (rows.Count > 0 && rows[0] != null) props = TypeDescriptor.GetProperties(rows[0]);
            else
            {
                var t = rows.GetType();
                var it = t.IsArray ? t.GetElementType() : (t.IsGenericType ? t.GetGenericArguments()[0] : null);
                if (it != null) props = TypeDescriptor.GetProperties(it);
            }
            if (props != null) foreach (PropertyDescriptor p in props) names.Add(p.Name);
            return names;
        }

        static object Null(object v) { return v is DBNull ? null : v; }
    }
}
