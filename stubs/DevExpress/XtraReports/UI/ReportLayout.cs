using System;
using System.Collections;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using DevExpress.Utils;
using DevExpress.XtraReports.Parameters;

namespace DevExpress.XtraReports.UI
{
    // Saves and loads a report's layout as XML in the shape of the REPX layout files: nested Item elements with a
    // ControlType, the control's simple properties as attributes, and Bands/Controls/Rows/Cells,
    // ExpressionBindings, DataBindings, Parameters, CalculatedFields, GroupFields/SortFields as child lists.
    public static class ReportLayout
    {
        const string Root = "XtraReportsLayoutSerializer";

        public static void Save(XtraReport report, Stream stream)
        {
            var root = Element(Root, report);
            root.SetAttributeValue("SerializerVersion", "1.0");
            root.Add(List("Parameters", report.Parameters.Cast<object>(), p => Props(new XElement("Item"), p, "Name", "Description", "Visible", "ValueInfo", "MultiValue", "AllowNull")
                .Also(e => e.SetAttributeValue("Type", ((Parameter)p).Type?.FullName))));
            root.Add(List("CalculatedFields", report.CalculatedFields.Cast<object>(), f => Props(new XElement("Item"), f, "Name", "Expression", "DataMember", "DisplayName", "FieldType")));
            root.Add(List("LocalizationItems", report.LocalizationItems.Where(l => l.Component != null).Cast<object>(), l => Props(new XElement("Item"), l, "Culture", "PropertyName", "Value")
                .Also(e => e.SetAttributeValue("Component", ((LocalizationItem)l).Component == report ? "" : ((LocalizationItem)l).Component.Name))));
            var doc = new XDocument(root);
            doc.Save(stream);
        }

        static XElement Element(string name, XRControl c)
        {
            var e = new XElement(name, new XAttribute("ControlType", c.GetType().FullName));
            var defaults = Activator.CreateInstance(c.GetType().Assembly == typeof(XRControl).Assembly ? c.GetType() : BaseType(c.GetType()));
            foreach (var p in c.GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.CanWrite && p.GetIndexParameters().Length == 0 && p.GetSetMethod() != null))
            {
                var t = p.PropertyType;
                // Only public settable properties of simple types (string, primitive, enum,
                // decimal, PointFloat and SizeF) declared in the library's own assembly are
                // written, and only where they differ from a new instance. Fonts, colors, padding,
                // styles and data sources are not written, unlike DevExpress REPX layouts, which
                // carry them.
                if (!(t == typeof(string) || t.IsPrimitive || t.IsEnum || t == typeof(PointFloat) || t == typeof(System.Drawing.SizeF) || t == typeof(decimal))) continue;
                if (p.DeclaringType.Assembly != typeof(XRControl).Assembly) continue;
                var v = p.GetValue(c); var d = p.GetValue(defaults);
                if (Equals(v, d) || v == null) continue;
                e.SetAttributeValue(p.Name, ToText(v));
            }
            e.Add(List("ExpressionBindings", c.ExpressionBindings.Cast<object>(), b => Props(new XElement("Item"), b, "EventName", "PropertyName", "Expression")));
            e.Add(List("DataBindings", c.DataBindings.Cast<object>(), b => Props(new XElement("Item"), b, "PropertyName", "DataMember", "FormatString")));
            if (c is XRLabel l && l.Summary.Running != SummaryRunning.None) e.Add(Props(new XElement("Summary"), l.Summary, "Running", "Func", "FormatString", "IgnoreNullValues"));
            if (c is GroupHeaderBand g) e.Add(List("GroupFields", g.GroupFields.Cast<object>(), f => Props(new XElement("Item"), f, "FieldName", "SortOrder")));
            if (c is DetailBand db) e.Add(List("SortFields", db.SortFields.Cast<object>(), f => Props(new XElement("Item"), f, "FieldName", "SortOrder")));
            var kids = c.Controls.Cast<XRControl>().ToList();
            e.Add(List(c is XtraReportBase ? "Bands" : c is XRTable ? "Rows" : c is XRTableRow ? "Cells" : "Controls", kids.Cast<object>(), k => Element("Item", (XRControl)k)));
            return e;
        }

        static Type BaseType(Type t) { while (t.Assembly != typeof(XRControl).Assembly) t = t.BaseType; return t; }

        static XElement List(string name, System.Collections.Generic.IEnumerable<object> items, Func<object, XElement> make)
        {
            var list = items.ToList();
            if (list.Count == 0) return null;
            var e = new XElement(name);
            for (int i = 0; i < list.Count; i++) { var item = make(list[i]); item.Name = "Item" + (i + 1); e.Add(item); }
            return e;
        }

        static XElement Props(XElement e, object o, params string[] names)
        {
            foreach (var n in names) { var v = o.GetType().GetProperty(n).GetValue(o); if (v != null) e.SetAttributeValue(n, ToText(v)); }
            return e;
        }

        static XElement Also(this XElement e, Action<XElement> a) { a(e); return e; }

        static string ToText(object v)
        {
            if (v is PointFloat pf) return pf.X.ToString(CultureInfo.InvariantCulture) + "," + pf.Y.ToString(CultureInfo.InvariantCulture);
            if (v is System.Drawing.SizeF sf) return sf.Width.ToString(CultureInfo.InvariantCulture) + "," + sf.Height.ToString(CultureInfo.InvariantCulture);
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }

        public static void Load(XtraReport report, Stream stream)
        {
            var root = XDocument.Load(stream).Root;
            report.Controls.Clear(); report.Parameters.Clear(); report.CalculatedFields.Clear();
            Apply(report, root);
            foreach (var p in Items(root, "Parameters"))
            {
                var prm = new Parameter();
                var typeName = (string)p.Attribute("Type");
                var type = typeName == null ? null : Type.GetType(typeName);
                if (type != null) prm.Type = type;
                SetProps(prm, p);
                report.Parameters.Add(prm);
            }
            foreach (var f in Items(root, "CalculatedFields")) { var cf = new CalculatedField(); SetProps(cf, f); report.CalculatedFields.Add(cf); }
            report.LocalizationItems.Clear();
            foreach (var l in Items(root, "LocalizationItems"))
            {
                var name = (string)l.Attribute("Component");
                var component = string.IsNullOrEmpty(name) ? report : report.FindControl(name, false);
                if (component != null) report.LocalizationItems.Add(new LocalizationItem(component, (string)l.Attribute("Culture"), (string)l.Attribute("PropertyName"), (string)l.Attribute("Value")));
            }
        }

        static System.Collections.Generic.IEnumerable<XElement> Items(XElement e, string list) => e.Element(list)?.Elements() ?? Enumerable.Empty<XElement>();

        static void Apply(XRControl c, XElement e)
        {
            SetProps(c, e);
            foreach (var b in Items(e, "ExpressionBindings")) c.ExpressionBindings.Add(new ExpressionBinding((string)b.Attribute("EventName") ?? "BeforePrint", (string)b.Attribute("PropertyName"), (string)b.Attribute("Expression")));
            foreach (var b in Items(e, "DataBindings")) c.DataBindings.Add(new XRBinding((string)b.Attribute("PropertyName"), null, (string)b.Attribute("DataMember"), (string)b.Attribute("FormatString")));
            if (c is XRLabel l && e.Element("Summary") != null) SetProps(l.Summary, e.Element("Summary"));
            if (c is GroupHeaderBand g) foreach (var f in Items(e, "GroupFields")) { var gf = new GroupField(); SetProps(gf, f); g.GroupFields.Add(gf); }
            if (c is DetailBand d) foreach (var f in Items(e, "SortFields")) { var gf = new GroupField(); SetProps(gf, f); d.SortFields.Add(gf); }
            foreach (var list in new[] { "Bands", "Controls", "Rows", "Cells" })
                foreach (var k in Items(e, list))
                {
                    var kid = (XRControl)Activator.CreateInstance(FindType((string)k.Attribute("ControlType")));
                    c.Controls.Add(kid);
                    Apply(kid, k);
                }
        }

        static Type FindType(string controlType)
        {
            var name = (controlType ?? "").Split(',')[0].Trim();
            name = name.Substring(name.LastIndexOf('.') + 1);
            // ControlType is matched by its short name against this assembly's control types only.
            // A control of a type from another assembly loads as the library type of the same
            // name, or as plain XRControl, whereas DevExpress loads the type named in ControlType.
            return typeof(XRControl).Assembly.GetTypes().FirstOrDefault(t => t.Name == name && typeof(XRControl).IsAssignableFrom(t) && t.Namespace == typeof(XRControl).Namespace) ?? typeof(XRControl);
        }

        static void SetProps(object o, XElement e)
        {
            foreach (var a in e.Attributes())
            {
                var p = o.GetType().GetProperty(a.Name.LocalName, BindingFlags.Public | BindingFlags.Instance);
                if (p == null || !p.CanWrite || p.GetSetMethod() == null || a.Name.LocalName == "Type") continue;
                var t = p.PropertyType;
                try
                {
                    object v;
                    if (t == typeof(PointFloat)) { var xy = a.Value.Split(','); v = new PointFloat(float.Parse(xy[0], CultureInfo.InvariantCulture), float.Parse(xy[1], CultureInfo.InvariantCulture)); }
                    else if (t == typeof(System.Drawing.SizeF)) { var wh = a.Value.Split(','); v = new System.Drawing.SizeF(float.Parse(wh[0], CultureInfo.InvariantCulture), float.Parse(wh[1], CultureInfo.InvariantCulture)); }
                    else if (t == typeof(string)) v = a.Value;
                    else if (t.IsEnum) v = Enum.Parse(t, a.Value.Replace(" ", ""), true);
                    else if (t.IsPrimitive || t == typeof(decimal)) v = Convert.ChangeType(a.Value, t, CultureInfo.InvariantCulture);
                    else continue;
                    p.SetValue(o, v);
                }
                catch (FormatException) { }
                catch (ArgumentException) { }
            }
        }
    }
}
