using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>Filter settings of a TreeList.</summary>
    public class TreeListOptionsFilter
    {
        public bool AllowFilterEditor { get; set; } = true;
        public FilterMode FilterMode { get; set; }
    }
}
