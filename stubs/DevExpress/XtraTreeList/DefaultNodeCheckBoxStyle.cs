using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>Default check box style of nodes.</summary>
    public enum DefaultNodeCheckBoxStyle { Default, Check, Radio }
}
