/*
 * Flat report model of an accommodation without an owner; AccommodatiePlaceholder derives from it
 * and adds Eigenaar. It holds identity and naming, address, descriptive and online texts, image
 * paths in several sizes and in WebP, and status values whose enum types come from Data.Models. It
 * has no behaviour, so every value is whatever the code that fills it assigns.
 */
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class AccommodatiePlaceholderWithoutEigenaar
    {
        /// <summary>
        /// Nullable, so an accommodation can have no value here.
        /// </summary>
        public int? Grootboekrekening { get; set; }

        public int Id { get; set; }

        public string Naam { get; set; }

        public int? Slaapplaatsen { get; set; }

        public string Memo { get; set; }

        /// <summary>
        /// Nullable; null leaves the minimum unset rather than zero.
        /// </summary>
        public int? MinAantalPersonen { get; set; }

        public bool HuisdierenToegestaan { get; set; }

        public string Adres { get; set; }

        public string UrlWebsite { get; set; }

        public string Postcode { get; set; }

        public string Plaats { get; set; }

        public string Omschrijving { get; set; }

        public string HControlEmail { get; set; }

        /// <summary>
        /// Five independent free text fields, Vrijveld1 to Vrijveld5, with no meaning fixed in this
        /// type.
        /// </summary>
        public string Vrijveld1 { get; set; }

        public string Vrijveld2 { get; set; }

        public string Vrijveld3 { get; set; }

        public string Vrijveld4 { get; set; }

        public string Vrijveld5 { get; set; }

        public string KorteOmschrijving { get; set; }

        public string OnlineOmschrijving { get; set; }

        public string Titel1 { get; set; }

        public string Titel2 { get; set; }

        public string Titel3 { get; set; }

        public string Omschrijving3 { get; set; }

        public string Omschrijving2 { get; set; }

        public string Omschrijving1 { get; set; }

        /// <summary>
        /// Non-nullable int, so it reads 0 when never set.
        /// </summary>
        public int AantalGekoppeld { get; set; }

        /// <summary>
        /// Each image variant is its own string, so any single size can be null while others are
        /// filled.
        /// </summary>
        public string AccommodatieAfbeeldingSmall { get; set; }

        public string AccommodatieAfbeeldingMedium { get; set; }

        public string AccommodatieAfbeeldingLarge { get; set; }

        public string AccommodatieAfbeelding1400 { get; set; }

        public string AccommodatieAfbeelding800 { get; set; }

        public string AccommodatieAfbeelding400 { get; set; }

        public string AccommodatieAfbeelding200 { get; set; }

        /// <summary>
        /// The WebP set has a 2000 variant that the plain numbered set lacks.
        /// </summary>
        public string AccommodatieAfbeeldingWebp2000 { get; set; }

        public string AccommodatieAfbeeldingWebp1400 { get; set; }

        public string AccommodatieAfbeeldingWebp800 { get; set; }

        public string AccommodatieAfbeeldingWebp400 { get; set; }

        public string AccommodatieAfbeeldingWebp200 { get; set; }

        public int? Code { get; set; }

        public bool IsObject { get; set; }

        /// <summary>
        /// Nullable decimal; null means no percentage is stored for this accommodation.
        /// </summary>
        public decimal? AanbetalingsPercentage { get; set; }

        public int? ColorHeader { get; set; }

        /// <summary>
        /// Enum from Data.Models; an unset value takes the enum's default member.
        /// </summary>
        public SchoonmaakStatus SchoonmaakStatus { get; set; }

        public AccommodationAvailability AccommodationAvailability { get; set; }

        public string ReservationGroup { get; set; }
    }
}
