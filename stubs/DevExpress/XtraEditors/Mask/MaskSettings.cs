using System.Collections.Generic;

namespace DevExpress.XtraEditors.Mask
{
    // Newer mask settings: named values set with Set("mask", ...).
    public class MaskSettings
    {
        readonly Dictionary<string, object> values = new Dictionary<string, object>();
        readonly MaskProperties owner;
        public MaskSettings() { }
        public MaskSettings(MaskProperties owner) { this.owner = owner; }
        public string MaskExpression { get { return Get("mask") as string; } set { Set("mask", value); } }
        public object Get(string name) { object v; return values.TryGetValue(name, out v) ? v : null; }

        /// Stores a setting; "mask" also becomes the edit mask of the owning editor.
        public void Set(string name, object value)
        {
            values[name] = value;
            if (owner != null && name == "mask") owner.EditMask = value as string ?? "";
            // Only the mask and the manager type reach the owner here; other settings are stored
            // and read back but change nothing.
            if (owner != null && name == "MaskManagerType")
            {
                var t = value as System.Type;
                if (t != null && t.Name.Contains("Numeric")) owner.MaskType = MaskType.Numeric;
                else if (t != null && t.Name.Contains("DateTime")) owner.MaskType = MaskType.DateTime;
                else if (t != null && t.Name.Contains("RegEx")) owner.MaskType = MaskType.RegEx;
            }
        }
    }
}
