/*
 * Fills a message template by replacing fixed angle-bracket tags with customer, reservation and
 * online-settings values. Tags are replaced one after another with String.Replace, so matching is
 * case-sensitive and any tag not handled here stays in the text.
 */
namespace Garrofen.Business.Helpers;

using Garrofen.Data.Models;
using Garrofen.ReserveringsProgramma.Controllers;
using System.Collections.Generic;
using System.Linq;
using Shared;

public static class StringReplacer
{
    public static string ReplaceTags(Reservering reservering, string bericht, Klant lReserveringKlant, InstellingenOnline settingsOnline)
    {
        // A missing customer is swapped for an empty Klant, so the customer tags are still
        // processed; String.Replace removes a tag whose value is null.
        Klant klant = lReserveringKlant ?? new Klant();
        bericht = bericht.Replace("<Contactpersoon>", klant.Contactpersoon);
        bericht = bericht.Replace("<Adres>", klant.Adres);
        bericht = bericht.Replace("<Postcode>", klant.Postcode);
        bericht = bericht.Replace("<Plaats>", klant.Woonplaats);
        bericht = bericht.Replace("<Email>", klant.Email);
        bericht = bericht.Replace("<Telefoon>", klant.TelefoonThuis);
        bericht = bericht.Replace("<Mobiel>", klant.TelefoonMobiel);

        // Only lines tied to an accommodation, of row kind Accommodatie and not hidden on print,
        // are named. Their descriptions are joined with commas and no space, and when there are no
        // such lines the tag becomes an empty string.
        List<string> list = (from r in reservering.ReserveringRegel
            where r.Accommodatie.HasValue && !r.HideOnPrint && r.RegelSoort == RegelSoort.Accommodatie
            select r.Omschrijving).ToList();
        if (list != null) bericht = bericht.Replace("<Accommodatie>", string.Join(",", (IEnumerable<string>)list));
        bericht = bericht.Replace("<AantalPersonen>", reservering.AantalPersonen.ToString());
        bericht = bericht.Replace("<AankomstDatum>", reservering.Aankomstdatum.ToShortDateString());
        bericht = bericht.Replace("<VertrekDatum>", reservering.Vertrekdatum.ToShortDateString());
        bericht = bericht.Replace("<Reserveringnummer>", reservering.Reserveringnummer.ToString());
        bericht = bericht.Replace("<Factuurnummer>", reservering.Factuurnummer.ToString());
        // Missing amounts print as zero; the "c" format uses the current culture's currency symbol
        // and layout.
        bericht = bericht.Replace("<Totaalbedrag>", reservering.TotaalInclusiefBtw.GetValueOrDefault().ToString("c"));
        bericht = bericht.Replace("<OnlineBetaaldBedrag>", reservering.OnlineBetalenBedrag.GetValueOrDefault(0m).ToString("c"));
        var instelling = settingsOnline;
        // The portal link is the configured base URL with the check-in id appended directly, so
        // the base must end exactly where the id belongs.
        var klantportaalLink = $"{instelling.KlantportaalUrl}{reservering.OnlineCheckinId.ToString()}";
        bericht = bericht.Replace("<KlantportaalUrl>", klantportaalLink);
        // <OnlineBetaaldVia> is only replaced when a payment type is set; otherwise the tag stays
        // in the message. Any type other than the three named cases gives "Overboeking".
        if (reservering.OnlineBetaaldType.HasValue)
        {
            switch ((OnlineBetaalMogelijkheden)reservering.OnlineBetaaldType.Value)
            {
                case OnlineBetaalMogelijkheden.iDEAL:
                    bericht = bericht.Replace("<OnlineBetaaldVia>", "iDEAL");
                    break;
                case OnlineBetaalMogelijkheden.BanContact:
                    bericht = bericht.Replace("<OnlineBetaaldVia>", "Bancontact/Mister Cash");
                    break;
                case OnlineBetaalMogelijkheden.DIRECTebanking:
                    bericht = bericht.Replace("<OnlineBetaaldVia>", "DIRECTebanking");
                    break;
                default:
                    bericht = bericht.Replace("<OnlineBetaaldVia>", "Overboeking");
                    break;
            }
        }

        return bericht;
    }
}
