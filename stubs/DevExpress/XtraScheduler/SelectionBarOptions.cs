using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The selection bar of a timeline.</summary>
    public class SelectionBarOptions
    {
        public bool Visible { get; set; } = true;
        public int Height { get; set; }
    }
}
