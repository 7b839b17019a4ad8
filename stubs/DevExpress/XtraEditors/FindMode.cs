using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors
{
    /// <summary>When the find panel searches.</summary>
    public enum FindMode { Default, Always, FindClick }
}
