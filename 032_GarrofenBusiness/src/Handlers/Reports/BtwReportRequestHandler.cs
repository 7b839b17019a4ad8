/*
 * Builds a tax summary for an invoice-date range by turning reservation lines and payments into
 * report rows, merging rows that share category, description and percentage. Handle first selects
 * the IDs of non-deleted collective invoices invoiced in the range. It then selects the
 * reservations that either belong to one of those invoices or have a reportable status within the
 * same range. Both ID lists are expanded by the placeholder factory. Every line or payment then
 * becomes a row passed through FindOrAdd into one list that exists only for the call, so rows
 * appear in the order their key is first met.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Business.Handlers.Reports
{
    public class BtwReportRequestHandler : IHandle<BtwReportRequest, List<BtwReportPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        /// <summary>
        /// These labels fill Soort, which is part of the merge key, so equal descriptions under
        /// different labels stay in separate rows.
        /// </summary>
        private const string SoortAccommodatie = "Accommodatie";
        private const string SoortKosten = "Kosten";
        private const string SoortBetalingen = "Betalingen";
        private const string SoortEindafrekeningen = " Eindafrekeningen";

        public BtwReportRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders reserveringPlaceholders)
        {
            _unitOfWork = unitOfWork;
            _reserveringPlaceholders = reserveringPlaceholders;
        }

        /// <summary>
        /// Linear search per call. A new key stores the passed object itself, and later matches add
        /// into it. For example, two Kosten rows with the same description at the same percentage,
        /// with TotaalIncl 121 and 60.5, become one row of 181.5, and the other totals are summed
        /// the same way.
        /// </summary>
        private void FindOrAdd(List<BtwReportPlaceholder> exisitingItems, BtwReportPlaceholder itemToAdd)
        {
            var existingItem = exisitingItems.FirstOrDefault(e => e.Soort == itemToAdd.Soort && e.Beschrijving == itemToAdd.Beschrijving && e.BtwPerc == itemToAdd.BtwPerc);

            if (existingItem == null)
            {
                exisitingItems.Add(itemToAdd);
                return;
            }

            existingItem.TotaalIncl += itemToAdd.TotaalIncl;
            existingItem.TotaalExcl += itemToAdd.TotaalExcl;
            existingItem.BtwBedrag += itemToAdd.BtwBedrag;
        }
        public List<BtwReportPlaceholder> Handle(BtwReportRequest message)
        {
            // Reservation statuses whose lines are reported; EindAfrekening is only added when the
            // request asks for it.
            var statussen = new[]
            {
                (int)ReserveringStatus.DefinitieveBevestiging,
                (int) ReserveringStatus.DefinitieveBevesting,
                (int) ReserveringStatus.Factuur,
                (int) ReserveringStatus.Voltooid,
                (int) ReserveringStatus.VertrekDefinitief,
                (int) ReserveringStatus.VoorlopigeEindafrekening,
                (int) ReserveringStatus.Ingeschreven,
             };
            if (message.InclEindafrekeningen)
            {
                statussen = new[]
                {
                    (int)ReserveringStatus.DefinitieveBevestiging,
                    (int) ReserveringStatus.DefinitieveBevesting,
                    (int) ReserveringStatus.Factuur,
                    (int) ReserveringStatus.Voltooid,
                    (int) ReserveringStatus.VertrekDefinitief,
                    (int) ReserveringStatus.VoorlopigeEindafrekening,
                    (int) ReserveringStatus.Ingeschreven,
                    (int) ReserveringStatus.EindAfrekening
                };
            }
            // Materialised to a list so the next query can use it in Contains and the factory can
            // load these invoices for their payments.
            var verzamelfacturenIds = _unitOfWork.Reservering
                .AsNoTracking()
                .Where(r => r.Status == (int)ReserveringStatus.VerzamelFactuur 
                            && r.IsDeleted == null
                       && r.Factuurdatum >= message.From && r.Factuurdatum <= message.Until)
                .Select(r => r.ID)
                .ToList();
            // Because && binds tighter than ||, a reservation attached to one of the collective
            // invoices matches on that link alone, without the status, deletion or date checks.
            var reserveringIds = _unitOfWork.Reservering
                .AsNoTracking()
                .Where(r => verzamelfacturenIds.Contains(r.VerzamelFactuurID.Value) ||
                            statussen.Contains(r.Status) && r.IsDeleted == null
                       && r.Factuurdatum >= message.From && r.Factuurdatum <= message.Until)
                .Select(r => r.ID)
                .ToList();

            // Collective invoices are expanded separately; only their payments are read, while
            // their reservations come in through reserveringIds.
            var details =
                _reserveringPlaceholders.CreatePlaceholdersByIds(reserveringIds, false, false, false, false, false);
            var verzamelFacturen = _reserveringPlaceholders.CreatePlaceholdersByIds(verzamelfacturenIds, false, false,
                false, false, false);

            var placeholders = new List<BtwReportPlaceholder>();
            foreach (var reservering in details)
            {
                foreach (var regel in reservering.ReserveringRegels)
                {
                    // The status is compared by enum name, so this branch relies on the factory
                    // filling Status with ReserveringStatus names. There is no continue after it,
                    // so the same line can also add Accommodatie or Kosten rows below.
                    if (reservering.Status == ReserveringStatus.EindAfrekening.ToString())
                    {
                        // Zero-inclusive final-settlement lines are skipped so they don't create
                        // empty rows.
                        if (regel.PrijsInclusief == 0)
                        {
                            continue;
                        }
                        // The description drops "TOTAAL" and is recased, so lines that differ only
                        // in that word or in casing merge.
                        FindOrAdd(placeholders, new BtwReportPlaceholder
                        {
                            Soort = SoortEindafrekeningen,
                            Beschrijving = regel.Omschrijving.Replace("TOTAAL", "").ToLower().ToTitleCase(),
                            TotaalIncl = regel.PrijsInclusief,
                            TotaalExcl = regel.PrijsExclusief,
                            BtwBedrag = regel.PrijsInclusief - regel.PrijsExclusief,
                            BtwPerc = regel.Btw / 100
                        });
                    }
                    // Only accommodation-type lines with an accommodation attached count, and rows
                    // are grouped per accommodation name.
                    if (regel.Accommodatie != null && regel.RegelSoort == RegelSoort.Accommodatie)
                    {
                        FindOrAdd(placeholders, new BtwReportPlaceholder
                        {
                            Soort = SoortAccommodatie,
                            Beschrijving = regel.Accommodatie.Naam,
                            TotaalIncl = regel.PrijsInclusief,
                            TotaalExcl = regel.PrijsExclusief,
                            BtwBedrag = regel.PrijsInclusief - regel.PrijsExclusief,
                            BtwPerc = regel.Btw / 100
                        });
                    }

                    if (regel.ExtraKosten != null)
                    {
                        FindOrAdd(placeholders, new BtwReportPlaceholder
                        {
                            Soort = SoortKosten,
                            Beschrijving = regel.ExtraKosten.NederlandseOmschrijving,
                            TotaalIncl = regel.PrijsInclusief,
                            TotaalExcl = regel.PrijsExclusief,
                            BtwBedrag = regel.PrijsInclusief - regel.PrijsExclusief,
                            BtwPerc = regel.Btw / 100
                        });
                    }

                }

                // Payments are negated so they offset the charged totals. They carry no tax, so
                // they merge per payment method at percentage 0.
                foreach (var betaling in reservering.Betalingen)
                {
                    FindOrAdd(placeholders, new BtwReportPlaceholder
                    {
                        Soort = SoortBetalingen,
                        Beschrijving = betaling.Via,
                        TotaalIncl = -betaling.Bedrag,
                        TotaalExcl = -betaling.Bedrag,
                        BtwBedrag = 0,
                        BtwPerc = 0
                    });
                }
            }

            // Only payments are taken from collective invoices; their lines would otherwise
            // duplicate the lines of their member reservations.
            foreach (var verzamelfactuur in verzamelFacturen)
            {
                foreach (var betaling in verzamelfactuur.Betalingen)
                {
                    FindOrAdd(placeholders, new BtwReportPlaceholder
                    {
                        Soort = SoortBetalingen,
                        Beschrijving = betaling.Via,
                        TotaalIncl = -betaling.Bedrag,
                        TotaalExcl = -betaling.Bedrag,
                        BtwBedrag = 0,
                        BtwPerc = 0
                    });
                }
            }

            // Row order follows the first appearance of each key.
            return placeholders;
        }
    }
}
