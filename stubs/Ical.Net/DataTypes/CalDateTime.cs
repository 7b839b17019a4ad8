// Stand-in for Ical.Net (served builds do not restore for net48): only the members this project calls.
using System;

namespace Ical.Net.DataTypes
{
    public class CalDateTime
    {
        public CalDateTime(DateTime value, bool hasTime) { Value = value; HasTime = hasTime; }
        public DateTime Value { get; }
        public bool HasTime { get; }
        /// <summary>The day, without the time of day.</summary>
        public DateTime Date => Value.Date;
    }
}
