using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto.Resources;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports
{
    public partial class GetBoekingsstandHandler : IHandle<GetBoekingStandRequest, List<Boekingsstand>>, IHandle<GetTargetPerTypeRequest, List<Boekingsstand>>
    {
        private IUnitOfWork _unitOfWork;

        public GetBoekingsstandHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// Maps the target request onto the booking-status request using only Year and
        /// FilterAccommodations, so both requests always produce identical rows.
        /// </summary>
        public List<Boekingsstand> Handle(GetTargetPerTypeRequest message)
        {
            return Handle(new GetBoekingStandRequest() { Year = message.Year, FilterAccommodations = message.FilterAccommodations });
        }

        /// <summary>
        /// Rent (incl. VAT, as the reports' titles and the owner dashboard read it) per month of the year and of the year before, per group and for the
        /// whole park (GroepID 0). Invoices always count; reservations and confirmations only when
        /// asked. With a reference date only bookings made up to it (a year earlier for last year).
        /// </summary>
        public List<Boekingsstand> Handle(GetBoekingStandRequest message)
        {
            var peil = message.Peildatum > DateTime.MinValue ? message.Peildatum : null;
            var types = (message.KlantType ?? new List<KlantType>()).Select(k => (int)k).ToList();
            var accommodaties = Accommodaties(_unitOfWork, message.Groups, message.AlsoShowHidden, message.FilterAccommodations);
            var accIds = accommodaties.Select(a => a.ID).ToList();
            var groepen = _unitOfWork.ReserveringGroep.AsNoTracking().Where(g => !g.IsObject).OrderBy(g => g.SortNumber).ToList()
                .Where(g => message.Groups == null || message.Groups.Contains(g.ID)).ToList();
            var standen = groepen.Select(g => new Boekingsstand { GroepID = g.ID, Groepnaam = g.Naam }).ToList();
            standen.Add(new Boekingsstand { GroepID = 0, Groepnaam = ResourceStrings.Total });
            foreach (var jaar in new[] { message.Year, message.Year - 1 })
            {
                var van = new DateTime(jaar, 1, 1);
                foreach (var r in Reserveringen(_unitOfWork, accIds, Statussen(message.ShowOptions, message.ShowConfirmations), van, van.AddYears(1), jaar == message.Year ? peil : peil?.AddYears(-1)))
                {
                    if (!types.Contains(r.Klant?.KlantType ?? 0)) continue;
                    bool eigenaar = r.Klant?.KlantType == (int)KlantType.Eigenaar;
                    foreach (var regel in r.ReserveringRegel.Where(x => x.RegelSoort == RegelSoort.Accommodatie && x.Accommodatie != null && accIds.Contains(x.Accommodatie.Value)))
                    {
                        var groep = accommodaties.First(a => a.ID == regel.Accommodatie).ReserveringGroepID;
                        foreach (var deel in Delen(r, message.DateType).Where(d => d.Item1.Year == jaar))
                            foreach (var stand in standen.Where(s => s.GroepID == 0 || s.GroepID == groep))
                                foreach (var m in new[] { stand.ChartDatasource[deel.Item1.Month - 1], stand.Totaal })
                                {
                                    var bedrag = regel.PrijsInclusief * deel.Item2;
                                    var nachten = deel.Item3 * (message.GuestNights ? r.AantalPersonen : 1);
                                    if (jaar == message.Year)
                                    {
                                        if (eigenaar) m.HuurEigenaren += bedrag; else m.HuurOmzet += bedrag;
                                        m.ReservationCount += deel.Item4 ? 1 : 0;
                                        m.NumberOfNights += nachten;
                                    }
                                    else
                                    {
                                        if (eigenaar) m.HuurEigenarenVorigJaar += bedrag; else m.HuurOmzetVorigJaar += bedrag;
                                        m.ReservationCountLastYear += deel.Item4 ? 1 : 0;
                                        m.NumberOfNightsLastYear += nachten;
                                    }
                                }
                    }
                }
            }
            foreach (var stand in standen)
            {
                for (int maand = 1; maand <= 12; maand++)
                {
                    var m = stand.ChartDatasource[maand - 1];
                    m.Jaar = message.Year;
                    m.Target = groepen.Where(g => stand.GroepID == 0 || g.ID == stand.GroepID).Sum(g => Target(g, message.Year, maand));
                    stand.Totaal.Target += m.Target;
                }
                stand.Totaal.Jaar = message.Year;
                stand.CalculateProperties();
            }
            return standen;
        }

        private static readonly string[] Maanden = { "Jan", "Feb", "Mrt", "Apr", "Mei", "Jun", "Jul", "Aug", "Sep", "Okt", "Nov", "Dec" };

        /// <summary>
        /// The group's target for a month: the TargetXxx fields hold this year, TargetXxxNext the
        /// next; other years have none (0).
        /// </summary>
        internal static decimal Target(ReserveringGroep groep, int jaar, int maand)
        {
            if (jaar != DateTime.Now.Year && jaar != DateTime.Now.Year + 1) return 0;
            return (decimal)typeof(ReserveringGroep).GetProperty("Target" + Maanden[maand - 1] + (jaar == DateTime.Now.Year ? "" : "Next")).GetValue(groep);
        }

        /// <summary>
        /// Statuses as 030's lists: invoices (2, 16) always, reservations (0) and confirmations (1)
        /// when asked.
        /// </summary>
        internal static List<int> Statussen(bool opties, bool bevestigingen)
        {
            var statussen = new List<int> { 2, 16 };
            if (opties) statussen.Add(0);
            if (bevestigingen) statussen.Add(1);
            return statussen;
        }

        /// <summary>
        /// Non-deleted accommodations of the groups (null: all, ungrouped too), without code -9999
        /// unless hidden ones are asked, limited to filter when given.
        /// </summary>
        internal static List<Accommodatie> Accommodaties(IUnitOfWork unitOfWork, List<int> groepen, bool ookVerborgen, int[] filter)
        {
            return unitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null).ToList()
                .Where(a => (ookVerborgen || a.Code != -9999) && (filter == null || filter.Contains(a.ID))
                    && (groepen == null || a.ReserveringGroepID.HasValue && groepen.Contains(a.ReserveringGroepID.Value))).ToList();
        }

        /// <summary>
        /// Non-deleted reservations in the statuses with a rent line on one of the accommodations
        /// that stay in, are booked in or are invoiced in van up to tot; with booked before only
        /// those booked on or before that day.
        /// </summary>
        internal static List<Reservering> Reserveringen(IUnitOfWork unitOfWork, List<int> accommodaties, List<int> statussen, DateTime van, DateTime tot, DateTime? geboektTot)
        {
            var ids = unitOfWork.ReserveringRegel.FindAll().Where(x => x.Accommodatie != null && accommodaties.Contains(x.Accommodatie.Value) && x.RegelSoort == RegelSoort.Accommodatie).Select(x => x.Reservering);
            var grens = geboektTot?.Date.AddDays(1);
            return unitOfWork.Reservering.AsNoTracking().Include(r => r.Klant).Include(r => r.ReserveringRegel)
                .Where(r => ids.Contains(r.ID) && r.IsDeleted == null && statussen.Contains(r.Status) && (grens == null || r.Datum < grens)
                    && ((r.Aankomstdatum < tot && r.Vertrekdatum >= van) || (r.Datum >= van && r.Datum < tot) || (r.Factuurdatum >= van && r.Factuurdatum < tot))).ToList();
        }

        /// <summary>
        /// Where a reservation counts by the date type: (day, share of its amount, nights, first).
        /// By stay each night gets an equal share; otherwise the whole on the booking, arrival,
        /// departure or invoice day (none without that date).
        /// </summary>
        internal static IEnumerable<Tuple<DateTime, decimal, int, bool>> Delen(Reservering r, DateType dateType)
        {
            int nachten = Math.Max(1, (r.Vertrekdatum.Date - r.Aankomstdatum.Date).Days);
            if (dateType == DateType.StayDate)
            {
                for (int i = 0; i < nachten; i++) yield return Tuple.Create(r.Aankomstdatum.Date.AddDays(i), 1m / nachten, 1, i == 0);
                yield break;
            }
            var datum = dateType == DateType.BookDate ? r.Datum : dateType == DateType.ArrivalDate ? r.Aankomstdatum : dateType == DateType.DepartureDate ? r.Vertrekdatum : r.Factuurdatum;
            if (datum.HasValue) yield return Tuple.Create(datum.Value.Date, 1m, nachten, true);
        }
    }
}
