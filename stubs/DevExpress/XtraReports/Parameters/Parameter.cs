using System;
using System.ComponentModel;

namespace DevExpress.XtraReports.Parameters
{
    // A report parameter: its value is read by expressions as [Parameters.Name] or ?Name.
    public class Parameter : Component
    {
        object value;
        bool assigned;
        public string Name { get; set; }
        public string Description { get; set; }
        public Type Type { get; set; } = typeof(string);
        public bool Visible { get; set; } = true;
        public bool MultiValue { get; set; }
        public bool AllowNull { get; set; }
        public LookUpSettings LookUpSettings { get; set; }
        public object Value
        {
            // A string parameter never given a value holds string.Empty.
            get { return !assigned && Type == typeof(string) ? "" : value; }
            set { assigned = true; this.value = value is string s && Type != null && Type != typeof(string) && Type != typeof(object) ? Convert(s) : value; }
        }
        // The designer's stored value text.
        public string ValueInfo
        {
            get { return System.Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture); }
            set { assigned = true; this.value = Convert(value); }
        }
        object Convert(string s)
        {
            if (Type == null || Type == typeof(string)) return s;
            if (string.IsNullOrEmpty(s)) return Type.IsValueType ? Activator.CreateInstance(Type) : null;
            return TypeDescriptor.GetConverter(Type).ConvertFromInvariantString(s);
        }
    }
}
