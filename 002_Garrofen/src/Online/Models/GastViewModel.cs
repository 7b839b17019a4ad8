/*
 * Holds a guest's contact, address, bank and mail-preference fields for form binding. Each label,
 * and the message for a missing contact person, is looked up in ResourceStrings by key, so every
 * Name given must exist as a resource entry there.
 */
namespace Garrofen.Online.Models
{
    using Garrofen.Dto.Resources;

    using System.ComponentModel.DataAnnotations;

    public class GastViewModel
    {
        public GastViewModel()
        {
        }

        public int ID { get; set; }

        [Display(Name = "ContactpersoonLabel", ResourceType = typeof(ResourceStrings))]
        [Required(ErrorMessageResourceName = "ContactpersoonRequired", ErrorMessageResourceType = typeof(ResourceStrings))]
        public string Contactpersoon { get; set; }

        [Display(Name = "PlaatsLabel", ResourceType = typeof(ResourceStrings))]
        public string Woonplaats { get; set; }

        [Display(Name = "AdresLabel", ResourceType = typeof(ResourceStrings))]
        public string Adres { get; set; }

        [Display(Name = "PostcodeLabel", ResourceType = typeof(ResourceStrings))]
        public string Postcode { get; set; }

        /// <summary>
        /// Not nullable, so a country that was not bound comes out as 0 rather than null.
        /// </summary>
        [Display(Name = "LandLabel", ResourceType = typeof(ResourceStrings))]
        public int Land { get; set; }

        [Display(Name = "TelefoonLabel", ResourceType = typeof(ResourceStrings))]
        public string TelefoonThuis { get; set; }

        [Display(Name = "TelefoonMobielLabel", ResourceType = typeof(ResourceStrings))]
        public string TelefoonMobiel { get; set; }

        /// <summary>
        /// Uppercase only. The pattern wants two letters, then two digits, then a lookahead that
        /// needs 9 to 30 more alphanumerics, each optionally preceded by one space or hyphen, split
        /// into 2 to 7 blocks of 3 to 5 plus an optional tail of 1 to 3. For example, XX12 AB34
        /// CD56 EF78 passes, while the same in lowercase fails. Null or empty passes, because
        /// RegularExpression only checks non-empty values.
        /// </summary>
        [Display(Name = "IbanLabel", ResourceType = typeof(ResourceStrings))]
        [RegularExpression(@"^([A-Z]{2}[ \-]?[0-9]{2})(?=(?:[ \-]?[A-Z0-9]){9,30}$)((?:[ \-]?[A-Z0-9]{3,5}){2,7})([ \-]?[A-Z0-9]{1,3})?$", ErrorMessage = "Invalid IBAN")]
        public string IBAN { get; set; }

        [Display(Name = "EmailLabel", ResourceType = typeof(ResourceStrings))]
        public string Email { get; set; }

        [Display(Name = "EmailLabel2", ResourceType = typeof(ResourceStrings))]
        public string Email2 { get; set; }

        [Display(Name = "MailenLabel", ResourceType = typeof(ResourceStrings))]
        public bool Mailen { get; set; }
    }
}
