using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// Placeholder voor een bezettingsgraad groep, waarbij de groep accommodaties gekoppeld aan een groep getoond worden
    /// </summary>
    public class BezettingsgraadGroep : BezettingsgraadBase
    {
        /// <summary>
        /// Nieuwe instantie van een BezettingsgraadGroep object
        /// </summary>
        public BezettingsgraadGroep()
        {
            // Items starts empty, so items can be added without a null check.
            Items = new List<BezettingsGraadItem>();
        }

        /// <summary>
        /// Lijst met items die behoren tot de groep
        /// </summary>
        public List<BezettingsGraadItem> Items { get; set; }
    }
}
