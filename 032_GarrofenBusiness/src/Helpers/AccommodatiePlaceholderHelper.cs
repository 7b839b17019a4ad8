/*
 * Fills a report placeholder from an accommodation entity and works out its cleaning status.
 * LoadAccommodatie copies the texts for the requested language and builds the image addresses from
 * the account name and main image id. It then copies the scalar fields and converts the RTF memo
 * through the rich edit helper. Last, it calls GetSchoonMaakStatus on the placeholder it has just
 * filled, so the availability and header colour must be copied before that call. The owner is
 * loaded through the customer placeholder helper when one is passed in, and Dispose does nothing.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using System;
using System.Drawing;
using System.Linq;

namespace Garrofen.Business.Helpers
{
    public class AccommodatiePlaceholderHelper : IAccommodatiePlaceholderHelper
    {
        public void Dispose()
        {
            
        }

        /// <summary>
        /// Maps availability plus header colour to a cleaning status. For a blocked calendar the
        /// colour is compared with the ARGB integers of three named colours, so a ColorHeader equal
        /// to Color.IndianRed.ToArgb() gives Onderhoud. The show-date availability always gives
        /// Schoon, and every other availability gives Onderhoud whatever the colour. A null
        /// placeholder gives None.
        /// </summary>
        public SchoonmaakStatus GetSchoonMaakStatus(AccommodatiePlaceholder acco)
        {
            if (acco == null)
            {
                return SchoonmaakStatus.None;
            }

            if (acco.AccommodationAvailability == AccommodationAvailability.BoekingOnmogelijkBlokkeerkalender)
            {
                // ColorHeader is compared as a packed ARGB integer, so the alpha byte has to match
                // as well as the red, green and blue values.
                if (Color.IndianRed.ToArgb() == acco.ColorHeader)
                {
                    return SchoonmaakStatus.Onderhoud;
                }
                else if (Color.SandyBrown.ToArgb() == acco.ColorHeader)
                {
                    return SchoonmaakStatus.Vertrek;
                }
                else if (Color.MediumSeaGreen.ToArgb() == acco.ColorHeader)
                {
                    return SchoonmaakStatus.Schoon;
                }
            }
            else if (acco.AccommodationAvailability == AccommodationAvailability.ToondatumEnVolgendeDatumAlsBlok)
            {
                return SchoonmaakStatus.Schoon;
            }
            else
            {
                return SchoonmaakStatus.Onderhoud;
            }

            // Reached only for a blocked unit whose colour matches none of the three named
            // colours.
            return SchoonmaakStatus.None;
        }

        /// <summary>
        /// A null accommodation returns the base placeholder untouched, which may itself be null.
        /// Otherwise the base placeholder and richEditDocumentServer are used without a null check,
        /// so callers must supply both. klantPlaceholderHelper may be null.
        /// </summary>
        public AccommodatiePlaceholder LoadAccommodatie(AccommodatiePlaceholder baseAccommodatiePlaceHolder, Accommodatie accomodatieToApply, int taal, IRichEditDocumentServerHelper richEditDocumentServer, IKlantPlaceholderHelper klantPlaceholderHelper, string accountname)
        {
            if (accomodatieToApply == null)
            {
                return baseAccommodatiePlaceHolder;
            }

            // The first language row whose Land equals taal wins. If no row matches, the nine text
            // fields keep whatever the base placeholder already held.
            foreach (AccommodatieLand al in accomodatieToApply.AccommodatieLand)
            {
                if (al.Land == taal)
                {
                    baseAccommodatiePlaceHolder.Omschrijving = al.Omschrijving;
                    baseAccommodatiePlaceHolder.KorteOmschrijving = al.KorteOmschrijving;
                    baseAccommodatiePlaceHolder.OnlineOmschrijving = al.OnlineOmschrijving;
                    baseAccommodatiePlaceHolder.Titel1 = al.Titel1;
                    baseAccommodatiePlaceHolder.Titel2 = al.Titel2;
                    baseAccommodatiePlaceHolder.Titel3 = al.Titel3;
                    baseAccommodatiePlaceHolder.Omschrijving1 = al.Omschrijving1;
                    baseAccommodatiePlaceHolder.Omschrijving2 = al.Omschrijving2;
                    baseAccommodatiePlaceHolder.Omschrijving3 = al.Omschrijving3;
                    break;
                }
            }

            // Each image property uses the same account name and HoofdAfbeeldingID and differs
            // only in its size suffix and extension. The addresses are built whatever the id
            // holds.
            baseAccommodatiePlaceHolder.AccommodatieAfbeeldingSmall = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_small.jpg";
            baseAccommodatiePlaceHolder.AccommodatieAfbeeldingMedium = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_medium.jpg";
            baseAccommodatiePlaceHolder.AccommodatieAfbeeldingLarge = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_large.jpg";

            baseAccommodatiePlaceHolder.AccommodatieAfbeelding1400 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_1400.jpg";
            baseAccommodatiePlaceHolder.AccommodatieAfbeelding800 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_800.jpg";
            baseAccommodatiePlaceHolder.AccommodatieAfbeelding400 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_400.jpg";
            baseAccommodatiePlaceHolder.AccommodatieAfbeelding200 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_200.jpg";

            baseAccommodatiePlaceHolder.AccommodatieAfbeeldingWebp2000 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_2000.webp";
            baseAccommodatiePlaceHolder.AccommodatieAfbeeldingWebp1400 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_1400.webp";
            baseAccommodatiePlaceHolder.AccommodatieAfbeeldingWebp800 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_800.webp";
            baseAccommodatiePlaceHolder.AccommodatieAfbeeldingWebp400 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_400.webp";
            baseAccommodatiePlaceHolder.AccommodatieAfbeeldingWebp200 = $"https://cdn.media.example/{accountname}/{accomodatieToApply.HoofdAfbeeldingID}_200.webp";

            baseAccommodatiePlaceHolder.Id = accomodatieToApply.ID;
            baseAccommodatiePlaceHolder.Naam = accomodatieToApply.Naam;
            baseAccommodatiePlaceHolder.Code = accomodatieToApply.Code;
            baseAccommodatiePlaceHolder.Slaapplaatsen = accomodatieToApply.Slaapplaatsen;
            baseAccommodatiePlaceHolder.UrlWebsite = accomodatieToApply.UrlWebsite;
            // The memo is stored as RTF and turned into plain text for the report.
            baseAccommodatiePlaceHolder.Memo = richEditDocumentServer.ConvertRTFToReadableText(accomodatieToApply.Memo);
            // Counts the non-blank entries of the comma-separated list, so "3,,7," gives 2; a unit
            // saved without links (null) gives 0.
            baseAccommodatiePlaceHolder.AantalGekoppeld = ((accomodatieToApply.LinkedAccommodations ?? "").Split(',').Where(r => !string.IsNullOrWhiteSpace(r)).Count());
            baseAccommodatiePlaceHolder.Vrijveld1 = accomodatieToApply.VrijVeld1;
            baseAccommodatiePlaceHolder.HControlEmail = accomodatieToApply.HcontrolEmail;
            baseAccommodatiePlaceHolder.Vrijveld2 = accomodatieToApply.VrijVeld2;
            baseAccommodatiePlaceHolder.Vrijveld3 = accomodatieToApply.VrijVeld3;
            baseAccommodatiePlaceHolder.Vrijveld4 = accomodatieToApply.VrijVeld4;
            baseAccommodatiePlaceHolder.Vrijveld5 = accomodatieToApply.VrijVeld5;
            baseAccommodatiePlaceHolder.MinAantalPersonen = accomodatieToApply.MinAantalPersonen;
            baseAccommodatiePlaceHolder.HuisdierenToegestaan = accomodatieToApply.HuisdierenToegestaan;
            baseAccommodatiePlaceHolder.Adres = accomodatieToApply.Adres;
            baseAccommodatiePlaceHolder.Postcode = accomodatieToApply.Postcode;
            baseAccommodatiePlaceHolder.Plaats = accomodatieToApply.Plaats;
            baseAccommodatiePlaceHolder.IsObject = accomodatieToApply.IsObject;
            baseAccommodatiePlaceHolder.AanbetalingsPercentage = accomodatieToApply.AanbetalingsPercentage;
            baseAccommodatiePlaceHolder.ReservationGroup = accomodatieToApply.ReserveringGroep?.Naam;
            baseAccommodatiePlaceHolder.AccommodationAvailability = accomodatieToApply.AccommodationAvailability;
            baseAccommodatiePlaceHolder.ColorHeader = accomodatieToApply.ColorHeader;
            // Must stay after the two assignments above, because GetSchoonMaakStatus reads
            // AccommodationAvailability and ColorHeader from the placeholder, not from the entity.
            baseAccommodatiePlaceHolder.SchoonmaakStatus = GetSchoonMaakStatus(baseAccommodatiePlaceHolder);
            baseAccommodatiePlaceHolder.Grootboekrekening = accomodatieToApply.Grootboekrekening;

            // Both an owner and a helper are needed. Otherwise Eigenaar keeps its previous value.
            // The owner placeholder is built fresh from the accommodation's Klant.
            if (accomodatieToApply.Eigenaar != null && klantPlaceholderHelper != null)
            {
                baseAccommodatiePlaceHolder.Eigenaar = klantPlaceholderHelper.LoadKlant(new KlantPlaceholder(), accomodatieToApply.Klant, richEditDocumentServer);
            }

            return baseAccommodatiePlaceHolder;
        }
    }
}
