/*
 * Builds a cleaning list from reservation placeholders. It adds one item for each accommodation
 * line whose departure date, or arrival date when opVertrek is false, falls within the from–until
 * range. GetSchoonMaakStatus derives a cleaning status from an accommodation placeholder's
 * availability and header colour.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Garrofen.Business.Helpers
{
    public class SchoonmaakLijstHelper : ISchoonmaakLijstHelper, IDisposable
    {
        public Schoonmaaklijst CreateSchoonmaaklijst( List<ReserveringPlaceholder> reserveringen, bool opVertrek, DateTime from, DateTime until )
        {
            var ret = new Schoonmaaklijst();

            foreach ( var res in reserveringen )
            {
                foreach ( var rr in res.ReserveringRegels )
                {
                    // Only lines of kind Acco that carry an accommodation count, so a reservation
                    // with two such lines can add two items.
                    if ( rr.Accommodatie != null && rr.RegelSoort == RegelSoort.Acco )
                    {
                        // Dates on the line's cost period take precedence over the reservation's
                        // own dates, so a guest who changes accommodation mid-stay is cleaned per
                        // unit.
                        var vertrek = rr.KostenTotEnMet ?? res.Vertrekdatum;
                        var aankomst = rr.KostenVanaf ?? res.Aankomstdatum;
                        // Both ends of the range are inclusive and times are dropped. With from
                        // and until on the same day, a departure at 18:00 that day still matches.
                        if ( ( opVertrek && ( vertrek.Date >= from.Date && vertrek.Date <= until.Date ) ) || ( !opVertrek && ( aankomst.Date >= from.Date && aankomst.Date <= until.Date ) ) )
                        {
                            var schoonmaakItem =  new SchoonmaaklijstItem
                            {
                                Aankomstdatum = aankomst,
                                Vertrekdatum = vertrek,
                                Klant = res.Klant.Contactpersoon,
                                AantalPersonen = res.AantalPersonen,
                                Email = res.Klant.Email,
                                Telefoon = res.Klant.TelefoonThuis,
                            };
                            // The status is read from the accommodation when the item is built;
                            // later changes to the accommodation do not update it.
                            schoonmaakItem.Status = rr.Accommodatie.SchoonmaakStatus;
                            schoonmaakItem.Accommodatie = rr.Accommodatie.Naam;
                            schoonmaakItem.AccommodatieObject = rr.Accommodatie;
                            schoonmaakItem.Reservering = res;
                            ret.Add( schoonmaakItem );
                        }
                    }
                }
            }

            return ret;
        }

        public void Dispose()
        {
            
        }

        public SchoonmaakStatus GetSchoonMaakStatus( AccommodatiePlaceholder acco )
        {
            // A missing accommodation gives SchoonmaakStatus.None.
            if ( acco == null )
                return SchoonmaakStatus.None;
            if ( acco.AccommodationAvailability == AccommodationAvailability.NotAvailable )
            {
                // The header colour is compared as an ARGB integer with the three named colours.
                // Any other colour on an unavailable accommodation falls through to None at the
                // end.
                if ( Color.IndianRed.ToArgb() == acco.ColorHeader )
                    return SchoonmaakStatus.WasBezet;
                if ( Color.SandyBrown.ToArgb() == acco.ColorHeader )
                    return SchoonmaakStatus.IsBezet;
                if ( Color.MediumSeaGreen.ToArgb() == acco.ColorHeader )
                    return SchoonmaakStatus.BlijftBezet;
            }
            else if ( acco.AccommodationAvailability == AccommodationAvailability.ForRentYearly )
            {
                // Yearly rentals always report BlijftBezet, and every other availability reports
                // WasBezet, whatever the header colour.
                return SchoonmaakStatus.BlijftBezet;
            }
            else
            {
                return SchoonmaakStatus.WasBezet;
            }

            return SchoonmaakStatus.None;
        }
    }
}
