using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A start and end time.</summary>
    public class TimeInterval
    {
        public TimeInterval() { }
        public TimeInterval(DateTime start, DateTime end) { Start = start; End = end; }
        public TimeInterval(DateTime start, TimeSpan duration) { Start = start; End = start + duration; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public TimeSpan Duration { get { return End - Start; } }
        /// <summary>
        /// AllDay is worked out from midnight ends here and cannot be set, unlike DevExpress's
        /// TimeInterval.
        /// </summary>
        public bool AllDay { get { return Start.TimeOfDay == TimeSpan.Zero && End.TimeOfDay == TimeSpan.Zero && End > Start; } }
        public bool Contains(DateTime date) { return date >= Start && date < End; }
        public bool IntersectsWith(TimeInterval other) { return other != null && Start < other.End && End > other.Start; }
        public override string ToString() { return Start + " - " + End; }
    }
}
