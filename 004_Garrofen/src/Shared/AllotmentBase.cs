/*
 * Holds an allotment period with its id and availability text; ToString formats them as "Id -
 * Start/End Availability".
 */
using System;

namespace Garrofen.Shared
{
    public class AllotmentBase
    {
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public string Id { get; set; }
        public string Availability { get; set; }
        public override string ToString() => string.Format("{0} - {1}/{2} {3}", Id, Start, End, Availability);
    }
    
}
