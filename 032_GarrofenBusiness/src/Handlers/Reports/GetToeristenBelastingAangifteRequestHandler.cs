/*
 * Builds a yearly tourist tax return from the reservations of a given year: one row per
 * accommodation, plus a leading total row. Reservations are picked by arrival, departure or
 * invoice date and by status, then expanded into placeholders. Each accommodation line of a
 * placeholder adds nights to the row of its accommodation and to the total row, in the month of
 * that line's arrival. Person counts come from travelers with full accommodation and date data
 * when a reservation has any; otherwise they come from the reservation's counts spread over its
 * accommodation lines. GetPersons splits one accommodation's travelers into age groups using the
 * age limits from the first settings row.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;

namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// Handles the report request and owns the unit of work and extra costs controller it is given,
    /// disposing both in Dispose.
    /// </summary>
    public class GetToeristenBelastingAangifteRequestHandler : IHandle<GetToeristenBelastingAangifteRequest, List<ToeristenBelastingAangifte>>, IDisposable
    {
        /// <summary>
        /// Source of reservations and settings. All reads below use AsNoTracking, so nothing loaded
        /// here is tracked for saving.
        /// </summary>
        private readonly IUnitOfWork                 _unitOfWork;
        /// <summary>
        /// Supplies the extra cost types whose codes mark correction lines.
        /// </summary>
        private readonly IExtraKostenController      _extraKostenController;
        /// <summary>
        /// Turns reservation ids into placeholders with travelers, lines and person counts. This
        /// handler does not dispose it.
        /// </summary>
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetToeristenBelastingAangifteRequestHandler(IUnitOfWork unitOfWork, IExtraKostenController extraKostenController, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _extraKostenController = extraKostenController;
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// Disposes the injected unit of work and extra costs controller, so an instance must not
        /// be used after Dispose. The placeholder creator is left alone.
        /// </summary>
        public void Dispose()
        {
            _unitOfWork.Dispose();
            _extraKostenController.Dispose();
        }

        /// <summary>
        /// Returns the total row first, followed by one row per accommodation sorted by its
        /// description text. Per accommodation and month it sums person nights, taxed person nights
        /// capped per person, and nights per age group. A reservation adds nothing if it has no
        /// persons or no accommodation lines, or if ZonderEiganaren is set and its customer is an
        /// owner.
        /// </summary>
        public List<ToeristenBelastingAangifte> Handle(GetToeristenBelastingAangifteRequest message)
        {
            // ReSharper disable once UseObjectOrCollectionInitializer
            var returnValue = new List<ToeristenBelastingAangifte>();
            // Local query over non-deleted reservations whose date, truncated to the day in the
            // database, lies within the inclusive bounds. Despite the parameter names, the date
            // compared depends on Datumsoort.
            IQueryable<Reservering> query(DateTime aankomstVanaf, DateTime aankomstTotEnMet)
            {
                // Departure date within the period, ordered by departure.
                if (message.Datumsoort == TouristTaxDateKind.AfreisdatumInPeriode)
                    return _unitOfWork.Reservering.AsNoTracking().Where(r => DbFunctions.TruncateTime(r.Vertrekdatum) >= aankomstVanaf.Date && DbFunctions.TruncateTime(r.Vertrekdatum) <= aankomstTotEnMet.Date && r.IsDeleted == null).OrderBy(r => r.Vertrekdatum);
                if (message.Datumsoort == TouristTaxDateKind.FactuurdatumInPeriode)
                    return _unitOfWork.Reservering.AsNoTracking().Where(r => DbFunctions.TruncateTime(r.Factuurdatum) >= aankomstVanaf.Date && DbFunctions.TruncateTime(r.Factuurdatum) <= aankomstTotEnMet.Date && r.IsDeleted == null).OrderBy(r => r.Factuurdatum);

                // Any other Datumsoort falls back to the arrival date within the period.
                return _unitOfWork.Reservering.AsNoTracking().Where(r => DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date && DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date && r.IsDeleted == null).OrderBy(r => r.Aankomstdatum);
            }

            // Covers the whole calendar year, 1 January up to and including 31 December, and only
            // confirmed, invoiced or partially invoiced reservations. The status filter and the id
            // projection run in the database, so only ids are loaded.
            var ids         = query(new DateTime(message.Jaar, 1, 1), new DateTime(message.Jaar, 12, 31)).Where(r => new[] { ReserveringStatus.Bevestiging, ReserveringStatus.Factuur, ReserveringStatus.DeelFactuur }.Contains((ReserveringStatus)r.Status)).Select(r => r.ID).ToList();
            // Codes must match an extra cost code exactly. The list is split on commas without
            // trimming, so "A, B" gives "A" and " B".
            var corCodes    = message.Correctiecodes.Split(',');
            // Ids of the extra cost types whose code is listed. Reservation lines with these extra
            // costs count as night corrections below.
            var correctieIds= _extraKostenController.ReadAll().Where(k => corCodes.Contains(k.Code)).Select(k => k.ID).ToList();
            // Total row for all accommodations. Each accommodation row's beds are added to it
            // once, when that row is first created.
            var alleOb  = new ToeristenBelastingAangifte()
            {
                Object = "Totaal alle accommodaties",
                ObjectSlaapplaatsen = 0
            };

            // First settings row, holding the age limits used by GetPersons; it is read once for
            // the whole report.
            var setting = _unitOfWork.Instelling.AsNoTracking().FirstOrDefault();

            // Placeholders are built for all selected ids in one call, with the flags passed as
            // they stand.
            var placeholders    = _reserveringPlaceholders.CreatePlaceholdersByIds(ids, false, false, true, false, false);
            foreach (var placeholder in placeholders)
            {
                // Reservations without persons add nothing, and neither do their correction lines.
                if (placeholder.AantalPersonen == 0)
                    continue;

                // Only lines of kind Accommodatie that point to an accommodation are spread over.
                // The variable holds the lines themselves, and their count is the divisor for
                // averages and correction shares.
                var aantalReserveringregels = placeholder.ReserveringRegels.Where(rr => rr.Accommodatie != null && rr.RegelSoort == RegelSoort.Accommodatie).ToList();
                if (aantalReserveringregels.Count == 0)
                    continue;

                // Owner stays are left out only when the request asks for it.
                if (message.ZonderEigenaren && placeholder.Klant.IsEigenaar)
                    continue;

                // Sum of the beds over the accommodation lines; Sum skips beds without a value.
                // Math.Max keeps the result at least 1 so the division below cannot divide by
                // zero. Lines with 4 and 2 beds give 6.
                var aantalSlaapplaatsen= Math.Max(aantalReserveringregels.Sum(e => e.Accommodatie.Slaapplaatsen) ?? 1, 1); // aantal slaapplaatsen van de accommodatieregels bij elkaar opgeteld
                // Also kept at least 1. In the fallback branch it is reduced per line as persons
                // are handed out.
                var aantalPersonen     = Math.Max(placeholder.AantalPersonen, 1);
                // Age-group counts are held as decimals, so dividing them over lines keeps the
                // fractions.
                var aantalSenior       = Convert.ToDecimal(placeholder.AantalSenior);
                var aantalVolwassen    = Convert.ToDecimal(placeholder.AantalVolwassen);
                var aantalJongeren     = Convert.ToDecimal(placeholder.AantalJongeren);
                var aantalKind         = Convert.ToDecimal(placeholder.AantalKind);
                var aantalBaby         = Convert.ToDecimal(placeholder.AantalBaby);

                // Persons per bed for the whole reservation: 15 persons over 6 beds gives 2.5,
                // which the fallback branch multiplies by each line's beds.
                var personenPerRegel = Convert.ToDecimal(Convert.ToDouble(aantalPersonen) / Convert.ToDouble(aantalSlaapplaatsen)); // bijv. 15 / 2 = 7,5
                // Total quantity of the reservation's correction lines, used as a number of nights
                // to add; it is zero when there are none.
                var correctie        = Convert.ToDouble(placeholder.ReserveringRegels.Where(rr => rr.ExtraKosten != null && correctieIds.Contains(rr.ExtraKosten.Id)).ToList().Sum(r => r.Aantal) ?? 0);
                // Share of the correction per accommodation line, rounded by Convert.ToInt32 to
                // the nearest integer with halves going to the even number. A correction of 3 over
                // 2 lines gives 1.5, which becomes 2.
                var teVerdelen       = Convert.ToInt32(correctie / aantalReserveringregels.Count);
                // Running total of the correction already handed out to earlier lines of this
                // reservation.
                var cor2             = 0;

                // er zijn meerdere accommodaties(regels)...verdelen dus
                foreach (var mvrRegel in aantalReserveringregels)
                {
                    var r = mvrRegel;
                    // One row per accommodation id across all reservations. A row found here was
                    // created by an earlier line or reservation.
                    var ob =  returnValue.FirstOrDefault(t => t.Acc == r.Accommodatie.Id);
                    if (ob == null)
                    {
                        ob = new ToeristenBelastingAangifte()
                        {
                            Object              = $"{r.Accommodatie.Naam}, {r.Accommodatie.Adres} {r.Accommodatie.Postcode} {r.Accommodatie.Plaats}",
                            ObjectSlaapplaatsen = r.Accommodatie.Slaapplaatsen,
                            Acc                 = r.Accommodatie.Id
                        };
                        returnValue.Add(ob);
                        // Beds are added to the total once per distinct accommodation, not once
                        // per reservation.
                        alleOb.ObjectSlaapplaatsen += r.Accommodatie.Slaapplaatsen;
                    }

                    // A line's own cost period overrides the reservation dates. Both ends are cut
                    // to the date, so times of day don't change the night count.
                    var vertrekdatum = mvrRegel.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).Date;
                    var aankomstdatum= mvrRegel.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).Date;

                    int aantalPersonenBijAccommodatie;
                    int aantalDagenPerPersoon;
                    int aantalDagenPerPersoonBelasting;
                    // Traveler data is used only if at least one traveler has an accommodation, an
                    // arrival and a departure. In that case every traveler of this line's
                    // accommodation counts, and missing traveler dates are taken from the line.
                    if (placeholder.Reizigers.Any(reiziger => reiziger.Accommodatie.HasValue && reiziger.Aankomst.HasValue && reiziger.Vertrek.HasValue))
                    {
                        aantalPersonenBijAccommodatie    = placeholder.Reizigers.Count(rei => rei.Accommodatie == mvrRegel.Accommodatie.Id);

                        var dag     = placeholder.Reizigers.Where(rei => rei.Accommodatie == mvrRegel.Accommodatie.Id);
                        // Sum of each traveler's nights; a traveler staying from 3 to 10 July adds
                        // 7.
                        aantalDagenPerPersoon            = dag.Sum(ri => (ri.Vertrek.GetValueOrDefault(vertrekdatum).Date - ri.Aankomst.GetValueOrDefault(aankomstdatum).Date).Days);
                        
                        dag                              = placeholder.Reizigers.Where(rei => rei.Accommodatie == mvrRegel.Accommodatie.Id);
                        // Same nights, but each traveler is capped at
                        // MaxAantalNachtenToeristenbelasting; with a cap of 5, 7 nights count as
                        // 5.
                        aantalDagenPerPersoonBelasting    = dag.Sum(ri => Math.Min((ri.Vertrek.GetValueOrDefault(vertrekdatum).Date - ri.Aankomst.GetValueOrDefault(aankomstdatum).Date).Days, message.MaxAantalNachtenToeristenbelasting));
                    }
                    else
                    {
                        // Fallback: persons placed in this line are its beds times persons per
                        // bed, rounded, but never more than those still unplaced. With 15 persons
                        // at 2.5 per bed, a 4-bed line gets 10 and a 2-bed line gets the remaining
                        // 5.
                        aantalPersonenBijAccommodatie = Math.Min(Convert.ToInt32(Convert.ToDecimal(mvrRegel.Accommodatie.Slaapplaatsen ?? 1) * personenPerRegel), aantalPersonen); // 7,5 * 2 = 15 OR 1 *  15 = 15
                        // Lowers the count of persons still to place, so later lines cannot push
                        // the reservation past its total.
                        aantalPersonen         -= aantalPersonenBijAccommodatie;
                        // Line nights times its persons: 7 nights for 10 persons gives 70.
                        aantalDagenPerPersoon   = ((vertrekdatum.Date - aankomstdatum.Date).Days) * aantalPersonenBijAccommodatie;
                        // Nights are capped per person before multiplying: with a cap of 5, 7
                        // nights for 10 persons gives 50.
                        aantalDagenPerPersoonBelasting = (Math.Min((vertrekdatum.Date - aankomstdatum.Date).Days, message.MaxAantalNachtenToeristenbelasting)) * aantalPersonenBijAccommodatie;

                        // Corrections are added in whole shares until what remains is smaller than
                        // a share; then the remainder goes in. With a correction of 3 over 2 lines
                        // and a share of 2, the first line gets 2 (a remaining 3 is not below 2)
                        // and the second gets the remaining 1. Corrections only apply in this
                        // fallback branch.
                        if (Math.Abs(correctie - cor2) < Math.Abs(teVerdelen))
                        {
                            aantalDagenPerPersoon += (int)(correctie - cor2);
                            aantalDagenPerPersoonBelasting += (int)(correctie - cor2);
                        }
                        else
                        {
                            aantalDagenPerPersoon += teVerdelen;
                            aantalDagenPerPersoonBelasting += teVerdelen;
                            cor2 += teVerdelen;
                        }
                    }

                    decimal eigenaarPersonen;
                    decimal baby;
                    decimal kind;
                    decimal jongere;
                    decimal senior;
                    // Same test as for the nights, so person counts and nights come from the same
                    // source.
                    if (placeholder.Reizigers.Any(reiziger => reiziger.Accommodatie.HasValue && reiziger.Aankomst.HasValue && reiziger.Vertrek.HasValue))
                    {
                        // we hebben de reizigers, gebruik die
                        (eigenaarPersonen, baby, kind, jongere, senior) = GetPersons(mvrRegel.Accommodatie.Id, placeholder, setting);
                    }
                    else
                    {
                        // we hebben tot nu toe nog gewerkt met gemiddelden, nu we oudere toeristenbelasting letten dat we alsnog gemiddelden moeten gebruiken
                        eigenaarPersonen= aantalVolwassen  / aantalReserveringregels.Count;
                        // Averages stay fractional: 1 baby over 2 lines gives 0.5 per line.
                        baby            = aantalBaby       / aantalReserveringregels.Count;
                        kind            = aantalKind       / aantalReserveringregels.Count;
                        jongere         = aantalJongeren   / aantalReserveringregels.Count;
                        senior          = aantalSenior     / aantalReserveringregels.Count;
                    }

                    // Age-group nights use the line's dates for everyone, even when traveler dates
                    // differ, and include neither the cap nor the correction. 2 adults over 7
                    // nights give 14.
                    var anVolwassenen= Convert.ToDecimal(eigenaarPersonen) * (vertrekdatum.Date - aankomstdatum.Date).Days;
                    var daBaby       = Convert.ToDecimal(baby)   * (vertrekdatum.Date - aankomstdatum.Date).Days;
                    var anKind       = Convert.ToDecimal(kind)   * (vertrekdatum.Date - aankomstdatum.Date).Days;
                    var anJongere    = Convert.ToDecimal(jongere)* (vertrekdatum.Date - aankomstdatum.Date).Days;
                    var anSenior     = Convert.ToDecimal(senior) * (vertrekdatum.Date - aankomstdatum.Date).Days;

                    // All nights of a line go to the month of that line's arrival date, even if
                    // the stay runs into the next month; 28 January to 4 February adds 7 nights to
                    // January. Each month adds the same values to the accommodation row and to the
                    // total row.
                    switch (aankomstdatum.Month)
                    {
                        case 1: // januari
                            ob.Januari.AantalDagen += aantalDagenPerPersoon;
                            ob.Januari.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Januari.AantalDagen += aantalDagenPerPersoon;
                            alleOb.Januari.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Januari.AantalDagenSenior += anSenior;
                            alleOb.Januari.AantalDagenVolwassen += anVolwassenen;
                            alleOb.Januari.AantalDagenJongeren += anJongere;
                            alleOb.Januari.AantalDagenKind += anKind;
                            alleOb.Januari.AantalDagenBaby += daBaby;
                            ob.Januari.AantalDagenSenior += anSenior;
                            ob.Januari.AantalDagenVolwassen += anVolwassenen;
                            ob.Januari.AantalDagenJongeren += anJongere;
                            ob.Januari.AantalDagenKind += anKind;
                            ob.Januari.AantalDagenBaby += daBaby;
                            break;
                        case 2: // februari
                            ob.Februari.AantalDagen += aantalDagenPerPersoon;
                            ob.Februari.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Februari.AantalDagen += aantalDagenPerPersoon;
                            alleOb.Februari.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Februari.AantalDagenSenior += anSenior;
                            alleOb.Februari.AantalDagenVolwassen += anVolwassenen;
                            alleOb.Februari.AantalDagenJongeren += anJongere;
                            alleOb.Februari.AantalDagenKind += anKind;
                            alleOb.Februari.AantalDagenBaby += daBaby;
                            ob.Februari.AantalDagenSenior += anSenior;
                            ob.Februari.AantalDagenVolwassen += anVolwassenen;
                            ob.Februari.AantalDagenJongeren += anJongere;
                            ob.Februari.AantalDagenKind += anKind;
                            ob.Februari.AantalDagenBaby += daBaby;
                            break;
                        case 3: // maart
                            ob.Maart.AantalDagen += aantalDagenPerPersoon;
                            ob.Maart.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Maart.AantalDagen += aantalDagenPerPersoon;
                            alleOb.Maart.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Maart.AantalDagenSenior += anSenior;
                            alleOb.Maart.AantalDagenVolwassen += anVolwassenen;
                            alleOb.Maart.AantalDagenJongeren += anJongere;
                            alleOb.Maart.AantalDagenKind += anKind;
                            alleOb.Maart.AantalDagenBaby += daBaby;
                            ob.Maart.AantalDagenSenior += anSenior;
                            ob.Maart.AantalDagenVolwassen += anVolwassenen;
                            ob.Maart.AantalDagenJongeren += anJongere;
                            ob.Maart.AantalDagenKind += anKind;
                            ob.Maart.AantalDagenBaby += daBaby;
                            break;
                        case 4: // april
                            ob.April.AantalDagen += aantalDagenPerPersoon;
                            ob.April.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.April.AantalDagen += aantalDagenPerPersoon;
                            alleOb.April.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.April.AantalDagenSenior += anSenior;
                            alleOb.April.AantalDagenVolwassen += anVolwassenen;
                            alleOb.April.AantalDagenJongeren += anJongere;
                            alleOb.April.AantalDagenKind += anKind;
                            alleOb.April.AantalDagenBaby += daBaby;
                            ob.April.AantalDagenSenior += anSenior;
                            ob.April.AantalDagenVolwassen += anVolwassenen;
                            ob.April.AantalDagenJongeren += anJongere;
                            ob.April.AantalDagenKind += anKind;
                            ob.April.AantalDagenBaby += daBaby;
                            break;
                        case 5: // mei
                            ob.Mei.AantalDagen += aantalDagenPerPersoon;
                            ob.Mei.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Mei.AantalDagen += aantalDagenPerPersoon;
                            alleOb.Mei.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Mei.AantalDagenSenior += anSenior;
                            alleOb.Mei.AantalDagenVolwassen += anVolwassenen;
                            alleOb.Mei.AantalDagenJongeren += anJongere;
                            alleOb.Mei.AantalDagenKind += anKind;
                            alleOb.Mei.AantalDagenBaby += daBaby;
                            ob.Mei.AantalDagenSenior += anSenior;
                            ob.Mei.AantalDagenVolwassen += anVolwassenen;
                            ob.Mei.AantalDagenJongeren += anJongere;
                            ob.Mei.AantalDagenKind += anKind;
                            ob.Mei.AantalDagenBaby += daBaby;
                            break;
                        case 6: // juni
                            ob.Juni.AantalDagen += aantalDagenPerPersoon;
                            ob.Juni.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Juni.AantalDagen += aantalDagenPerPersoon;
                            alleOb.Juni.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Juni.AantalDagenSenior += anSenior;
                            alleOb.Juni.AantalDagenVolwassen += anVolwassenen;
                            alleOb.Juni.AantalDagenJongeren += anJongere;
                            alleOb.Juni.AantalDagenKind += anKind;
                            alleOb.Juni.AantalDagenBaby += daBaby;
                            ob.Juni.AantalDagenSenior += anSenior;
                            ob.Juni.AantalDagenVolwassen += anVolwassenen;
                            ob.Juni.AantalDagenJongeren += anJongere;
                            ob.Juni.AantalDagenKind += anKind;
                            ob.Juni.AantalDagenBaby += daBaby;
                            break;
                        case 7: // juli
                            ob.Juli.AantalDagen += aantalDagenPerPersoon;
                            ob.Juli.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Juli.AantalDagen += aantalDagenPerPersoon;
                            alleOb.Juli.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Juli.AantalDagenSenior += anSenior;
                            alleOb.Juli.AantalDagenVolwassen += anVolwassenen;
                            alleOb.Juli.AantalDagenJongeren += anJongere;
                            alleOb.Juli.AantalDagenKind += anKind;
                            alleOb.Juli.AantalDagenBaby += daBaby;
                            ob.Juli.AantalDagenSenior += anSenior;
                            ob.Juli.AantalDagenVolwassen += anVolwassenen;
                            ob.Juli.AantalDagenJongeren += anJongere;
                            ob.Juli.AantalDagenKind += anKind;
                            ob.Juli.AantalDagenBaby += daBaby;
                            break;
                        case 8: // augustus
                            ob.Augustus.AantalDagen += aantalDagenPerPersoon;
                            ob.Augustus.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Augustus.AantalDagen += aantalDagenPerPersoon;
                            alleOb.Augustus.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Augustus.AantalDagenSenior += anSenior;
                            alleOb.Augustus.AantalDagenVolwassen += anVolwassenen;
                            alleOb.Augustus.AantalDagenJongeren += anJongere;
                            alleOb.Augustus.AantalDagenKind += anKind;
                            alleOb.Augustus.AantalDagenBaby += daBaby;
                            ob.Augustus.AantalDagenSenior += anSenior;
                            ob.Augustus.AantalDagenVolwassen += anVolwassenen;
                            ob.Augustus.AantalDagenJongeren += anJongere;
                            ob.Augustus.AantalDagenKind += anKind;
                            ob.Augustus.AantalDagenBaby += daBaby;
                            break;
                        case 9: // september
                            ob.September.AantalDagen += aantalDagenPerPersoon;
                            ob.September.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.September.AantalDagen += aantalDagenPerPersoon;
                            alleOb.September.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.September.AantalDagenSenior += anSenior;
                            alleOb.September.AantalDagenVolwassen += anVolwassenen;
                            alleOb.September.AantalDagenJongeren += anJongere;
                            alleOb.September.AantalDagenKind += anKind;
                            alleOb.September.AantalDagenBaby += daBaby;
                            ob.September.AantalDagenSenior += anSenior;
                            ob.September.AantalDagenVolwassen += anVolwassenen;
                            ob.September.AantalDagenJongeren += anJongere;
                            ob.September.AantalDagenKind += anKind;
                            ob.September.AantalDagenBaby += daBaby;
                            break;
                        case 10: // oktober
                            ob.Oktober.AantalDagen += aantalDagenPerPersoon;
                            ob.Oktober.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Oktober.AantalDagen += aantalDagenPerPersoon;
                            alleOb.Oktober.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.Oktober.AantalDagenSenior += anSenior;
                            alleOb.Oktober.AantalDagenVolwassen += anVolwassenen;
                            alleOb.Oktober.AantalDagenJongeren += anJongere;
                            alleOb.Oktober.AantalDagenKind += anKind;
                            alleOb.Oktober.AantalDagenBaby += daBaby;
                            ob.Oktober.AantalDagenSenior += anSenior;
                            ob.Oktober.AantalDagenVolwassen += anVolwassenen;
                            ob.Oktober.AantalDagenJongeren += anJongere;
                            ob.Oktober.AantalDagenKind += anKind;
                            ob.Oktober.AantalDagenBaby += daBaby;
                            break;
                        case 11: // november
                            ob.November.AantalDagen += aantalDagenPerPersoon;
                            ob.November.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.November.AantalDagen += aantalDagenPerPersoon;
                            alleOb.November.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.November.AantalDagenSenior += anSenior;
                            alleOb.November.AantalDagenVolwassen += anVolwassenen;
                            alleOb.November.AantalDagenJongeren += anJongere;
                            alleOb.November.AantalDagenKind += anKind;
                            alleOb.November.AantalDagenBaby += daBaby;
                            ob.November.AantalDagenSenior += anSenior;
                            ob.November.AantalDagenVolwassen += anVolwassenen;
                            ob.November.AantalDagenJongeren += anJongere;
                            ob.November.AantalDagenKind += anKind;
                            ob.November.AantalDagenBaby += daBaby;
                            break;
                        case 12: // december
                            ob.December.AantalDagen += aantalDagenPerPersoon;
                            ob.December.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.December.AantalDagen += aantalDagenPerPersoon;
                            alleOb.December.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                            alleOb.December.AantalDagenSenior += anSenior;
                            alleOb.December.AantalDagenVolwassen += anVolwassenen;
                            alleOb.December.AantalDagenJongeren += anJongere;
                            alleOb.December.AantalDagenKind += anKind;
                            alleOb.December.AantalDagenBaby += daBaby;
                            ob.December.AantalDagenSenior += anSenior;
                            ob.December.AantalDagenVolwassen += anVolwassenen;
                            ob.December.AantalDagenJongeren += anJongere;
                            ob.December.AantalDagenKind += anKind;
                            ob.December.AantalDagenBaby += daBaby;
                            break;
                    }

                    // Year totals get the same values whatever the month.
                    ob.Totaal.AantalDagen += aantalDagenPerPersoon;
                    ob.Totaal.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                    alleOb.Totaal.AantalDagen += aantalDagenPerPersoon;
                    alleOb.Totaal.AantalDagenBelasting += aantalDagenPerPersoonBelasting;
                    alleOb.Totaal.AantalDagenSenior += anSenior;
                    alleOb.Totaal.AantalDagenVolwassen += anVolwassenen;
                    alleOb.Totaal.AantalDagenJongeren += anJongere;
                    alleOb.Totaal.AantalDagenKind += anKind;
                    alleOb.Totaal.AantalDagenBaby += daBaby;
                    ob.Totaal.AantalDagenSenior += anSenior;
                    ob.Totaal.AantalDagenVolwassen += anVolwassenen;
                    ob.Totaal.AantalDagenJongeren += anJongere;
                    ob.Totaal.AantalDagenKind += anKind;
                    ob.Totaal.AantalDagenBaby += daBaby;
                }
            }

            // Sorts the accommodation rows by their "name, address postcode place" text using the
            // current culture's string comparison. The total row is inserted after sorting so it
            // stays first.
            returnValue.Sort((a,b) => a.Object.CompareTo(b.Object));
            returnValue.Insert(0, alleOb);
            return returnValue;
        }

        /// <summary>
        /// Returns the adults (as eigenaarPersonen) and age-group counts for one accommodation of a
        /// reservation. The caller uses it only when travelers carry accommodation and dates.
        /// </summary>
        public (int eigenaarPersonen, int baby, int kind, int jongere, int senior) GetPersons(int accommodatieId, ReserveringPlaceholder reservering, Instelling setting)
        {
            // Starts from the reservation's own counts for the whole reservation, using 2 adults
            // and no others when a value is missing.
            var eigenaarPersonen = reservering?.AantalVolwassen ?? 2;
            var baby             = reservering?.AantalBaby ?? 0;
            var kind             = reservering?.AantalKind ?? 0;
            var jongere          = reservering?.AantalJongeren ?? 0;
            var senior           = reservering?.AantalSenior ?? 0;
            // Number of distinct accommodations the travelers are assigned to; an unset or zero
            // accommodation is ignored.
            var aantalAccommodaties = reservering.Reizigers.Where(r => r.Accommodatie.GetValueOrDefault() != 0).Select(r => r.Accommodatie.GetValueOrDefault()).Distinct().Count();
            // When travelers are spread over several accommodations and some are in this one,
            // every traveler here first counts as an adult and the age groups are cleared. This
            // keeps counts from other accommodations out.
            if (accommodatieId > 0 && aantalAccommodaties > 1 && reservering.Reizigers.Any() && reservering.Reizigers.Any(r => r.Accommodatie.HasValue && r.Accommodatie.Value == accommodatieId))
            {
                eigenaarPersonen = reservering.Reizigers.Count(r => r.Accommodatie.GetValueOrDefault() == accommodatieId);

                baby         = 0;
                kind         = 0;
                senior       = 0;
                jongere      = 0;
            }
            
            // Age grouping only happens when at least one traveler in this accommodation has a
            // birth date; otherwise the counts above stand.
            if (reservering.Reizigers.Any() && reservering.Reizigers.Any(r => r.Accommodatie.HasValue && r.Accommodatie.Value == accommodatieId && r.Geboortedatum.GetValueOrDefault() != default(DateTime)))
            {
                // Ages up to and including the baby limit count as baby; a missing limit counts as
                // 0.
                baby       = reservering.Reizigers.Count(r => r.Accommodatie.GetValueOrDefault() == accommodatieId && r.Leeftijd <= setting.Baby.GetValueOrDefault());
                // Children are above the baby limit, up to and including the child limit.
                kind       = reservering.Reizigers.Count(r => r.Accommodatie.GetValueOrDefault() == accommodatieId && r.Leeftijd > setting.Baby.GetValueOrDefault() && r.Leeftijd <= setting.Kind.GetValueOrDefault());
                // Youth are above the child limit (or the baby limit when no child limit is set),
                // up to and including the youth limit.
                jongere    = reservering.Reizigers.Count(r => r.Accommodatie.GetValueOrDefault() == accommodatieId && r.Leeftijd > setting.Kind.GetValueOrDefault(setting.Baby.GetValueOrDefault()) && r.Leeftijd <= setting.Jongeren.GetValueOrDefault());
                // Seniors are counted only when a positive senior limit is set, and then only for
                // ages strictly above it; otherwise senior keeps its value from above.
                if (setting.Senior.GetValueOrDefault() > 0)
                    senior = reservering.Reizigers.Count(r => r.Accommodatie.GetValueOrDefault() == accommodatieId && r.Leeftijd > setting.Senior.GetValueOrDefault(int.MaxValue));

                // Adults are what remains of the whole reservation's person count, not of this
                // accommodation's travelers: 6 persons with 1 baby and 2 children give 3.
                eigenaarPersonen = reservering.AantalPersonen - baby - kind- senior- jongere;
            }

            // Counts are integers; the caller turns them into decimals for the per-line night
            // totals.
            return (eigenaarPersonen, baby, kind, jongere, senior);
        }
    }
}
