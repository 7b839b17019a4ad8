using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>Check box style of a node.</summary>
    public enum NodeCheckBoxStyle { Default, Check, Radio, None }
}
