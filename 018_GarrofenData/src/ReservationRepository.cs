using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Data
{
    /// <summary>
    /// The day lists of the guest API: one row per rented accommodation of the confirmed and
    /// invoiced reservations (departure, arrival, reservation number, last and first name, room
    /// name, status, GUID, guest id, room id, number of documents sent, payment card, key pin).
    /// </summary>
    public class ReservationRepository
    {
        private readonly DbContext _context;

        public ReservationRepository(DbContext context)
        {
            _context = context;
        }

        /// <summary>
        /// Guests there on the day (today when none): arrived by then and leaving after it.
        /// </summary>
        public Task<List<ev<DateTime, DateTime, string, string, string, string, string, string, int, string, int?, string, string>>> GetCurrentAriivalsOrStays(DateTime? datum)
        {
            var volgende = (datum ?? DateTime.Today).Date.AddDays(1);
            return Rijen(r => r.Aankomstdatum < volgende && r.Vertrekdatum >= volgende);
        }

        /// <summary>
        /// Guests leaving on the day (today when none).
        /// </summary>
        public Task<List<ev<DateTime, DateTime, string, string, string, string, string, string, int, string, int?, string, string>>> GetCurrentDepartures(DateTime? datum)
        {
            var dag = (datum ?? DateTime.Today).Date;
            var volgende = dag.AddDays(1);
            return Rijen(r => r.Vertrekdatum >= dag && r.Vertrekdatum < volgende);
        }

        private async Task<List<ev<DateTime, DateTime, string, string, string, string, string, string, int, string, int?, string, string>>> Rijen(Expression<Func<Reservering, bool>> filter)
        {
            int[] statussen = { 1, 2, 16 };
            var reserveringen = await _context.Set<Reservering>().AsNoTracking().Include(r => r.Klant).Include("ReserveringRegel.Accommodatie1")
                .Where(r => r.IsDeleted == null && statussen.Contains(r.Status)).Where(filter).OrderBy(r => r.Aankomstdatum).ToListAsync();
            var ids = reserveringen.Select(r => r.ID).ToList();
            var documenten = await _context.Set<GeneratedDocument>().AsNoTracking().Where(d => d.BusinessType == BusinessType.Reserveringen && !d.IsPreview && d.IsDeleted == null && ids.Contains(d.BusinessId))
                .Select(d => d.BusinessId).ToListAsync();
            return reserveringen.SelectMany(r => r.ReserveringRegel.Where(x => x.RegelSoort == RegelSoort.Accommodatie && x.Accommodatie1 != null).Select(x =>
                new ev<DateTime, DateTime, string, string, string, string, string, string, int, string, int?, string, string>
                {
                    V1 = r.Vertrekdatum, V2 = r.Aankomstdatum, V3 = r.Reserveringnummer?.ToString(), V4 = r.Klant?.Achternaam, V5 = r.Klant?.Voornaam,
                    V6 = x.Accommodatie1.Naam, V7 = r.StatusText, V8 = r.GUID?.ToString(), V9 = r.KlantID, V10 = x.Accommodatie1.ID.ToString(),
                    V11 = documenten.Count(d => d == r.ID), V12 = r.CreditCardName, V13 = r.HcontrolPin
                })).ToList();
        }
    }
}
