using System.Linq;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// The invoices the invoice lists are made of.
    /// </summary>
    internal static class Facturen
    {
        private static readonly int[] Statussen =
        {
            (int)ReserveringStatus.Factuur, (int)ReserveringStatus.AanvullendeFactuur, (int)ReserveringStatus.EindAfrekening,
            (int)ReserveringStatus.VerzamelFactuur, (int)ReserveringStatus.DeelFactuur
        };

        /// <summary>
        /// Invoices not deleted, their number from fromId up to and including untilId and dated
        /// in the period, on which not all has been paid.
        /// </summary>
        internal static IQueryable<Reservering> Open(IUnitOfWork unitOfWork, int fromId, int untilId, System.DateTime from, System.DateTime until)
        {
            return unitOfWork.Reservering.AsNoTracking()
                .Where(r => r.IsDeleted == null && Statussen.Contains(r.Status) && r.Factuurnummer >= fromId && r.Factuurnummer <= untilId
                            && r.Factuurdatum >= from && r.Factuurdatum <= until && (r.TotaalInclusiefBtw ?? 0) != (r.Betaald ?? 0));
        }
    }
}
