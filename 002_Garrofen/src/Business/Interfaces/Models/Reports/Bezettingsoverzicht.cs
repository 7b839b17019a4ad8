/*
 * Occupancy overview holding the total number of accommodations and a list of
 * BezettingsoverzichtRegel rows.
 */
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class Bezettingsoverzicht
    {
        public Bezettingsoverzicht()
        {
            // Starts at zero with an empty list so a fresh overview is usable without null checks.
            TotaalAccommodaties = 0;
            BezettingRegels = new List<BezettingsoverzichtRegel>();
        }

        public int TotaalAccommodaties { get; set; }

        public List<BezettingsoverzichtRegel> BezettingRegels { get; set; }
    }
}
