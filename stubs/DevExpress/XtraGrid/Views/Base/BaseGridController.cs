using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>Data settings of a view.</summary>
    public class BaseGridController
    {
        public bool AllowIEnumerableDetails { get; set; }
    }
}
