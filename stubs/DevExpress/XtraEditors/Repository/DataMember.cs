using System;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraEditors.Repository
{
    // Reads rows of a data source and fields of a row (DataRowView, DataRow or plain object).
    public static class DataMember
    {
        public static IList GetRows(object dataSource)
        {
            if (dataSource == null) return new object[0];
            var list = ListBindingHelper.GetList(dataSource) as IList;
            if (list != null) return list;
            var e = dataSource as IEnumerable;
            if (e == null) return new object[0];
            var a = new ArrayList();
            foreach (var x in e) a.Add(x);
            return a;
        }

        public static object GetValue(object row, string member)
        {
            if (row == null) return null;
            if (string.IsNullOrEmpty(member)) return row;
            var drv = row as System.Data.DataRowView;
            if (drv != null) return drv.Row.Table.Columns.Contains(member) ? Nullify(drv[member]) : null;
            var dr = row as System.Data.DataRow;
            if (dr != null) return dr.Table.Columns.Contains(member) ? Nullify(dr[member]) : null;
            object current = row;
            foreach (var part in member.Split('.'))
            {
                if (current == null) return null;
                var p = TypeDescriptor.GetProperties(current).Find(part, true);
                if (p == null) return null;
                current = p.GetValue(current);
            }
            return current;
        }

        public static void SetValue(object row, string member, object value)
        {
            var drv = row as System.Data.DataRowView;
            if (drv != null) { drv[member] = value ?? DBNull.Value; return; }
            var dr = row as System.Data.DataRow;
            if (dr != null) { dr[member] = value ?? DBNull.Value; return; }
            var p = row == null ? null : TypeDescriptor.GetProperties(row).Find(member, true);
            if (p != null && !p.IsReadOnly) p.SetValue(row, ConvertTo(value, p.PropertyType));
        }

        public static object ConvertTo(object value, Type type)
        {
            if (value == null || type.IsInstanceOfType(value)) return value;
            var t = Nullable.GetUnderlyingType(type) ?? type;
            if (t.IsEnum) return Enum.ToObject(t, value is string ? Enum.Parse(t, (string)value) : value);
            try { return Convert.ChangeType(value, t); } catch (Exception) { return value; }
        }

        static object Nullify(object v) { return v == DBNull.Value ? null : v; }

        /// Keys compare equal when Equals says so, or as numbers when both are numbers of different types.
        public static bool KeyEquals(object a, object b)
        {
            if (Equals(a, b)) return true;
            if (a == null || b == null) return false;
            if (IsNumber(a) && IsNumber(b)) return Convert.ToDecimal(a) == Convert.ToDecimal(b);
            if (a.GetType().IsEnum || b.GetType().IsEnum) return IsNumber(a) || IsNumber(b) ? Convert.ToInt64(a) == Convert.ToInt64(b) : false;
            return false;
        }

        static bool IsNumber(object o)
        {
            return o is int || o is long || o is short || o is byte || o is decimal || o is double || o is float || o is uint || o is ulong || o is ushort || o is sbyte;
        }
    }
}
