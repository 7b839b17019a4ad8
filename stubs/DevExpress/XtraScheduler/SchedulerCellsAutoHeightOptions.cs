using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Whether timeline cells grow with their appointments.</summary>
    public class SchedulerCellsAutoHeightOptions
    {
        public bool Enabled { get; set; }
        public int MinHeight { get; set; }
        public int MaxHeight { get; set; }
        public SchedulerCellAutoHeightMode AutoHeightMode { get; set; }
    }
}
