using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors
{
    /// <summary>Kind of navigator button.</summary>
    public enum NavigatorButtonType { Custom, First, PrevPage, Prev, Next, NextPage, Last, Append, Remove, Edit, EndEdit, CancelEdit }
}
