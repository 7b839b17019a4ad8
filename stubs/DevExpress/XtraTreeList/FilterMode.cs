using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>How a TreeList filters nodes.</summary>
    public enum FilterMode { Default, Standard, Smart, Extended, ParentBranch, EntireBranch, Matches }
}
