/*
 * Pairs a Groep label with its EigenGebruikItem rows; Items starts empty, so callers can add rows
 * without a null check.
 */
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class EigenGebruikGroep
    {
        public EigenGebruikGroep()
        {
            Items = new List<EigenGebruikItem>();
        }

        public string Groep { get; set; }
        public List<EigenGebruikItem> Items { get; set; }
    }
}
