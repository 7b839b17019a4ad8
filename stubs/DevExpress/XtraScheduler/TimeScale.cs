using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scale of a timeline; each kind groups time into units of one length.</summary>
    public abstract class TimeScale
    {
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public int Width { get; set; } = 50;
        public string DisplayFormat { get; set; }
    public string DisplayName { get; set; }
        public abstract TimeSpan Unit { get; }
        /// <summary>Start of the unit holding the date.</summary>
        public virtual DateTime Floor(DateTime date) { return new DateTime(date.Ticks - date.Ticks % Unit.Ticks); }
    }
}
