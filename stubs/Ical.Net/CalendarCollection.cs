// Stand-in for Ical.Net (served builds do not restore for net48): only the members this project calls.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using Ical.Net.CalendarComponents;
using Ical.Net.DataTypes;

namespace Ical.Net
{
    /// <summary>The VCALENDARs of an iCalendar (RFC 5545) text with their VEVENTs' UID, SUMMARY, DTSTART and DTEND.</summary>
    public class CalendarCollection : List<Calendar>
    {
        public static CalendarCollection Load(Stream stream)
        {
            using (var reader = new StreamReader(stream, Encoding.UTF8)) return Load(reader.ReadToEnd());
        }

        public static CalendarCollection Load(string text)
        {
            var result = new CalendarCollection();
            Calendar calendar = null;
            CalendarEvent ev = null;
            var unfolded = text.Replace("\r\n ", "").Replace("\r\n\t", "").Replace("\n ", "").Replace("\n\t", "");
            foreach (var raw in unfolded.Split(new[] { "\r\n", "\n" }, StringSplitOptions.RemoveEmptyEntries))
            {
                var colon = raw.IndexOf(':');
                if (colon < 0) continue;
                // Parameters after the property name, such as TZID, are dropped in this stub, so a
                // DTSTART with TZID gives an unspecified-kind time, whereas Ical.Net reads that
                // time in the named zone.
                var head = raw.Substring(0, colon).Split(';');
                var name = head[0].ToUpperInvariant();
                var value = raw.Substring(colon + 1).Trim();
                if (name == "BEGIN" && value == "VCALENDAR") result.Add(calendar = new Calendar());
                else if (name == "BEGIN" && value == "VEVENT" && calendar != null) ev = new CalendarEvent();
                else if (name == "END" && value == "VEVENT" && ev != null)
                {
                    if (ev.End == null && ev.Start != null)
                        ev.End = ev.Start.HasTime ? ev.Start : new CalDateTime(ev.Start.Value.AddDays(1), false);
                    calendar.Events.Add(ev);
                    ev = null;
                }
                else if (ev != null)
                {
                    switch (name)
                    {
                        case "UID": ev.Uid = value; break;
                        // Only the \, and \; and \n escapes are undone in this stub; Ical.Net also
                        // decodes \\ and \N.
                        case "SUMMARY": ev.Summary = value.Replace("\\,", ",").Replace("\\;", ";").Replace("\\n", "\n"); break;
                        case "DTSTART": ev.Start = ParseDate(value); break;
                        case "DTEND": ev.End = ParseDate(value); break;
                    }
                }
            }
            return result;
        }

        private static CalDateTime ParseDate(string value)
        {
            if (value.Length == 8)
                return new CalDateTime(DateTime.ParseExact(value, "yyyyMMdd", CultureInfo.InvariantCulture), false);
            var utc = value.EndsWith("Z");
            var d = DateTime.ParseExact(value.TrimEnd('Z'), "yyyyMMdd'T'HHmmss", CultureInfo.InvariantCulture,
                utc ? DateTimeStyles.AssumeUniversal | DateTimeStyles.AdjustToUniversal : DateTimeStyles.None);
            return new CalDateTime(utc ? DateTime.SpecifyKind(d, DateTimeKind.Utc) : d, true);
        }
    }
}
