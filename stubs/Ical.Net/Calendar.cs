// Stand-in for Ical.Net (served builds do not restore for net48): only the members this project calls.
using System.Collections.Generic;
using Ical.Net.CalendarComponents;

namespace Ical.Net
{
    public class Calendar
    {
        public List<CalendarEvent> Events { get; } = new List<CalendarEvent>();
    }
}
