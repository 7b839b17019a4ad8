/*
 * Holds a list of WeekOmzet rows, created empty by the constructor.
 */
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class OmzetVerloop
    {
        public OmzetVerloop()
        {
            this.WeekOmzet = new List<WeekOmzet>();
        }
        public List<WeekOmzet> WeekOmzet { get; set; }
    }
}
