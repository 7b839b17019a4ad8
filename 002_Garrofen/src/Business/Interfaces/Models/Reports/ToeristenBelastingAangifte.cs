/*
 * Holds one tourist-tax declaration row per object: twelve monthly lines plus a Totaal line. Each
 * line is created up front with its Maand label, so report code can fill counts without null
 * checks. Nothing here adds the months into Totaal; whoever builds the object must keep it in
 * step.
 */
using System;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class ToeristenBelastingAangifte
    {
        public int Acc { get; set; }
        public string Object { get; set; }
        /// <summary>
        /// Nullable, so an object without a known number of sleeping places stays null rather than
        /// 0.
        /// </summary>
        public int? ObjectSlaapplaatsen { get; set; }
        /// <summary>
        /// Property initializers run for each new instance, so every ToeristenBelastingAangifte
        /// gets its own thirteen ToeristenBelastingAangifteRegel objects rather than shared ones.
        /// </summary>
        public ToeristenBelastingAangifteRegel Totaal { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Totaal" };
        public ToeristenBelastingAangifteRegel Januari { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Januari" };
        public ToeristenBelastingAangifteRegel Februari { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Februari" };
        public ToeristenBelastingAangifteRegel Maart { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Maart" };
        public ToeristenBelastingAangifteRegel April { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "April" };
        public ToeristenBelastingAangifteRegel Mei { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Mei" };
        public ToeristenBelastingAangifteRegel Juni { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Juni" };
        public ToeristenBelastingAangifteRegel Juli { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Juli" };
        public ToeristenBelastingAangifteRegel Augustus { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Augustus" };
        public ToeristenBelastingAangifteRegel September { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "September" };
        public ToeristenBelastingAangifteRegel Oktober { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "Oktober" };
        public ToeristenBelastingAangifteRegel November { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "November" };
        public ToeristenBelastingAangifteRegel December { get; set; } = new ToeristenBelastingAangifteRegel { Maand = "December" };
    }

    public class ToeristenBelastingAangifteRegel
    {
        public string Maand { get; set; }
        /// <summary>
        /// AantalDagen and AantalDagenBelasting are whole numbers, while the per-age-group day
        /// counts are decimals and can hold fractional values.
        /// </summary>
        public int AantalDagen { get; set; }
        public int AantalDagenBelasting { get; set; }

        public decimal AantalDagenSenior { get; set; }

        public decimal AantalDagenVolwassen { get; set; }
        public decimal AantalDagenJongeren { get; set; }
        public decimal AantalDagenKind { get; set; }
        public decimal AantalDagenBaby { get; set; }

    }
}
