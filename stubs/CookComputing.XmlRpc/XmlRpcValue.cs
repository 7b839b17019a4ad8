// Stand-in for XML-RPC.NET (CookComputing.XmlRpc, not served here): only the members this project calls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;

namespace CookComputing.XmlRpc
{
    /// <summary>XML-RPC values to and from .NET: int, boolean, double, string, dateTime.iso8601, base64, array, struct.</summary>
    internal static class XmlRpcValue
    {
        /// <summary>
        /// This is the compact dateTime.iso8601 form, as in 19980717T14:08:55; FromXml also accepts
        /// the dashed date form.
        /// </summary>
        private const string DateFormat = "yyyyMMdd'T'HH':'mm':'ss";

        private static IEnumerable<MemberInfo> Members(Type t) =>
            t.GetFields(BindingFlags.Public | BindingFlags.Instance).Cast<MemberInfo>()
                .Concat(t.GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.CanRead && p.CanWrite));

        private static Type TypeOf(MemberInfo m) => m is FieldInfo f ? f.FieldType : ((PropertyInfo)m).PropertyType;
        private static object Get(MemberInfo m, object o) => m is FieldInfo f ? f.GetValue(o) : ((PropertyInfo)m).GetValue(o);
        private static void Set(MemberInfo m, object o, object v) { if (m is FieldInfo f) f.SetValue(o, v); else ((PropertyInfo)m).SetValue(o, v); }

        public static XElement ToXml(object v)
        {
            XElement inner;
            switch (v)
            {
                // XML-RPC has no null among its base types, so a null goes out as an empty string,
                // while null struct members are left out instead.
                case null: inner = new XElement("string", ""); break;
                case string s: inner = new XElement("string", s); break;
                case bool b: inner = new XElement("boolean", b ? "1" : "0"); break;
                case int _: case short _: case byte _: inner = new XElement("i4", Convert.ToString(v, CultureInfo.InvariantCulture)); break;
                case double _: case float _: case decimal _: inner = new XElement("double", Convert.ToString(v, CultureInfo.InvariantCulture)); break;
                case DateTime d: inner = new XElement("dateTime.iso8601", d.ToString(DateFormat, CultureInfo.InvariantCulture)); break;
                case byte[] bytes: inner = new XElement("base64", Convert.ToBase64String(bytes)); break;
                case IDictionary dict:
                    inner = new XElement("struct", dict.Keys.Cast<object>().Select(k => new XElement("member", new XElement("name", k), ToXml(dict[k]))));
                    break;
                case IEnumerable list:
                    inner = new XElement("array", new XElement("data", list.Cast<object>().Select(ToXml)));
                    break;
                default:
                    inner = new XElement("struct", Members(v.GetType()).Select(m => new { m.Name, Value = Get(m, v) }).Where(m => m.Value != null)
                        .Select(m => new XElement("member", new XElement("name", m.Name), ToXml(m.Value))));
                    break;
            }
            return new XElement("value", inner);
        }

        public static object FromXml(XElement value, Type target)
        {
            target = Nullable.GetUnderlyingType(target) ?? target;
            var e = value.Elements().FirstOrDefault();
            // A value with no type element is a string in XML-RPC, which is then coerced to the
            // target type.
            if (e == null) return Coerce(value.Value, target);
            switch (e.Name.LocalName)
            {
                case "array":
                    var items = e.Element("data")?.Elements("value").ToList() ?? new List<XElement>();
                    var elementType = target.IsArray ? target.GetElementType() : typeof(object);
                    var array = Array.CreateInstance(elementType, items.Count);
                    for (var i = 0; i < items.Count; i++) array.SetValue(FromXml(items[i], elementType), i);
                    return array;
                case "struct":
                    var members = e.Elements("member").ToDictionary(m => (string)m.Element("name"), m => m.Element("value"));
                    if (target == typeof(object)) return members.ToDictionary(m => m.Key, m => FromXml(m.Value, typeof(object)));
                    var o = Activator.CreateInstance(target);
                    foreach (var m in Members(target))
                        if (members.TryGetValue(m.Name, out var mv)) Set(m, o, FromXml(mv, TypeOf(m)));
                    return o;
                case "i4": case "int": return Coerce(int.Parse(e.Value, CultureInfo.InvariantCulture), target);
                case "boolean": return Coerce(e.Value.Trim() == "1", target);
                case "double": return Coerce(double.Parse(e.Value, CultureInfo.InvariantCulture), target);
                case "dateTime.iso8601": return Coerce(DateTime.ParseExact(e.Value.Trim(), new[] { DateFormat, "yyyy-MM-dd'T'HH':'mm':'ss" }, CultureInfo.InvariantCulture, DateTimeStyles.None), target);
                case "base64": return System.Convert.FromBase64String(e.Value);
                case "nil": return null;
                default: return Coerce(e.Value, target);
            }
        }

        private static object Coerce(object v, Type target) =>
            target == typeof(object) || target.IsInstanceOfType(v) ? v : System.Convert.ChangeType(v, target, CultureInfo.InvariantCulture);
    }
}
