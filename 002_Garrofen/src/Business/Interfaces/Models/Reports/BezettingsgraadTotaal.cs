using System;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// Placeholder voor het bezettingsgraad totaal, waarbij het totaal en een aantal groepen wordt getoond.
    /// </summary>
    public class BezettingsgraadTotaal : BezettingsgraadBase
    {
        /// <summary>
        /// Maakt een nieuwe instantie aan van het BezettingsgraadTotaal object
        /// </summary>
        public BezettingsgraadTotaal()
        {
            // Groepen starts empty, so groups can be added without a null check.
            Groepen = new List<BezettingsgraadGroep>();
        }
  
        /// <summary>
        /// Vanaf datum
        /// </summary>
        public DateTime Vanaf { get; set; }

        /// <summary>
        /// Tot en met datum
        /// </summary>
        public DateTime TotEnMet { get; set; }

        /// <summary>
        /// De beschikbare groepen
        /// </summary>
        public List<BezettingsgraadGroep> Groepen { get; set; }
    }
}
