/*
 * One line of a reservation's cost breakdown: description, price including tax, line kind,
 * quantity and ordering number.
 */
namespace Garrofen.Online.Models
{
    using Garrofen.Data.Models;
    using Garrofen.Dto.Resources;

    using System.ComponentModel.DataAnnotations;

    public class ReserveringRegelDto
    {
        [Display(Name = "OmschrijvingLabel", ResourceType = typeof(ResourceStrings))]
        public string Omschrijving { get; set; }

        /// <summary>
        /// Nullable, so a line may have no price; Currency only hints to display templates.
        /// </summary>
        [Display(Name = "PrijsLabel", ResourceType = typeof(ResourceStrings))]
        [DataType(DataType.Currency)]
        public decimal? PrijsInclusief { get; set; }

        public RegelSoort RegelSoort { get; set; }

        public int? Extrakosten { get; set; }

        public int Regelnummer { get; set; }

        /// <summary>
        /// Decimal, so quantities can be fractional, such as 2.5.
        /// </summary>
        [DisplayFormat(DataFormatString = "0.##")]
        public decimal Aantal { get; set; }
    }
}
