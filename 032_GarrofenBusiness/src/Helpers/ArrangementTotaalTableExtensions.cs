using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Data.Models;
using Garrofen.Shared;

namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// Spreads a package's cost and tax over the days of a stay.
    /// </summary>
    public static class ArrangementTotaalTableExtensions
    {
        /// <summary>
        /// One row per night from arrival (and the departure day too when metVertrekdag), each with
        /// the package, the line's unit and an equal share of cost plus tax.
        /// </summary>
        public static List<BoekTabel> ToArragementTotaalTable(this (Arrangement Arrangement, ReserveringRegel Reserveringregel) item,
            DateTime aankomst, DateTime vertrek, decimal kosten, decimal tax, bool metVertrekdag)
        {
            var dagen = (int)(vertrek - aankomst).TotalDays + (metVertrekdag ? 1 : 0);
            return Enumerable.Range(0, Math.Max(dagen, 0)).Select(d => new BoekTabel
            {
                Datum = aankomst.AddDays(d),
                EindDatum = aankomst.AddDays(d + 1),
                AantalNachten = 1,
                ArrangementID = item.Arrangement.ID,
                Accommodatie = item.Reserveringregel.Accommodatie,
                Prijs = Math.Round((kosten + tax) / dagen, 2)
            }).ToList();
        }
    }
}
