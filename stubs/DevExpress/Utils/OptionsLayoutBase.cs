using System;
using System.ComponentModel;

namespace DevExpress.Utils
{
    /// <summary>Which settings a saved layout holds.</summary>
    public class OptionsLayoutBase
    {
        public static OptionsLayoutBase FullLayout { get; } = new OptionsLayoutBase();
        public string LayoutVersion { get; set; } = "";
    }
}
