// Stand-in for Ical.Net (served builds do not restore for net48): only the members this project calls.
using Ical.Net.DataTypes;

namespace Ical.Net.CalendarComponents
{
    public class CalendarEvent
    {
        public string Uid { get; set; }
        public string Summary { get; set; }
        public CalDateTime Start { get; set; }
        /// <summary>DTEND; without one, the day after an all-day start, else the start itself.</summary>
        public CalDateTime End { get; set; }
    }
}
