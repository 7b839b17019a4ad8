/*
 * Entity for a person or company record with address, contact, bank and account fields,
 * soft-delete and last-modified tracking, and links to accommodations, connected owners and two
 * reservation collections. Besides stored fields it derives a number from Code, a display name
 * from company and contact, and a KixCode from postcode and house number; ToString returns the
 * display name.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class Klant : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted, ICreatedOn
    {
        /// <summary>
        /// All four collections start empty, so new instances can be added to without null checks.
        /// </summary>
        public Klant()
        {
            this.Accommodatie = new List<Accommodatie>();
            this.ConnectedOwners = new List<ConnectedOwner>();
            this.Reservering = new List<Reservering>();
            this.Reservering1 = new List<Reservering>();
        }

        /// <summary>
        /// Concurrency token: a save fails when the row has changed since it was loaded.
        /// </summary>
        [Timestamp]
        public byte[] TimeStamp { get; set; }
        public int? ParkID { get; set; }

        public string ExternID { get; set; }

        public int ID { get; set; }
        public string Contactpersoon { get; set; }
        public string Straat { get; set; }
        public string Huisnummer { get; set; }
        public string HuisnummerToevoeging { get; set; } 
        public string Adres { get; set; }
        public string Adres2 { get; set; }
        public string Postcode { get; set; }
        public string Woonplaats { get; set; }
        public int Land { get; set; }
        public string Bankrekeningnummer { get; set; }
        public string ExternalBookkeepingId { get; set; }
        public string NaamRekeninghouder { get; set; }
        public string Code { get; set; }
        public string TelefoonThuis { get; set; }
        public string TelefoonMobiel { get; set; }
        public string Fax { get; set; }
        public string Email { get; set; }
        public bool EmailVerified { get; set; }
        public string EmailVerificationCode { get; set; }
        public string Btwnr { get; set; }
        /// <summary>
        /// Left out of data-contract serialization while still stored.
        /// </summary>
        [IgnoreDataMember]
        public string Memo { get; set; }
        public string Vrijveld1 { get; set; }
        public string Vrijveld2 { get; set; }
        public string Vrijveld3 { get; set; }
        public string Vrijveld4 { get; set; }
        public string Vrijveld5 { get; set; }
        public Guid? Guid { get; set; }
        public int Taal { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }

        public string IBAN { get; set; }
        public string BIC { get; set; }

        public int? KlantType { get; set; }

        public string Wachtwoord { get; set; }
        public string Password { get; set; }
        public decimal? Provisie { get; set; }
        public int? AantalDagenEigengebruik { get; set; }
        public decimal? KortingEigengebruik { get; set; }
        public int? GrootboekrekeningEindafrekening { get; set; }

        public string Email2 { get; set; }
        public DateTime? IsDeleted { get; set; }

        public bool? OmzetEigenaarTonen { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<Accommodatie> Accommodatie { get; set; }
        public virtual Land Land1 { get; set; }
        public virtual Taal Taal1 { get; set; }
        public virtual ICollection<ConnectedOwner> ConnectedOwners { get; set; }
        /// <summary>
        /// Two separate Reservering collections, both left out of serialization; which foreign key
        /// feeds each is set by the entity mapping, not in this class.
        /// </summary>
        [IgnoreDataMember]
        public virtual ICollection<Reservering> Reservering { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<Reservering> Reservering1 { get; set; }


        public string Aanhef { get; set; }

        public string Voornaam { get; set; }

        public string Achternaam { get; set; }

        public string Tussenvoegsel { get; set; }

        public string Bedrijfsnaam { get; set; }

        public bool Mailen { get; set; }

        public string Alert { get; set; }

        public bool NeedsPersonalData { get; set; }

        public DateTime? CreatedOn { get; set; }

        /// <summary>
        /// Parses Code as an int; null, empty or non-numeric text and values beyond int range all
        /// give 0, while "00123" gives 123.
        /// </summary>
        public int Klantnummer()
        {
            int result = 0;
            int.TryParse(Code, out result);
            return result;
        }


        public string BedrijfsnaamOrContactpersoon
        {
            get
            {
                // A whitespace-only company name counts as absent; otherwise the result is the
                // company name, a spaced dash and the contact, so company A and contact B give "A
                // - B", and an empty contact gives "A - ".
                if (string.IsNullOrWhiteSpace(this.Bedrijfsnaam))
                {
                    return this.Contactpersoon;
                }

                return this.Bedrijfsnaam + " - " + this.Contactpersoon;
            }
        }

        public string Openid { get; set; }
        /// <summary>
        /// NotMapped object slot that is never stored.
        /// </summary>
        [NotMapped]
        public object Tag { get; set; }


        public string KixCode
        {
            get
            {
                // Empty when the house number or postcode is blank, or when Land equals 1.
                if (string.IsNullOrWhiteSpace(this.Huisnummer) || string.IsNullOrWhiteSpace(this.Postcode) || this.Land == 1)
                {
                    return "";
                }

                if (string.IsNullOrWhiteSpace(this.HuisnummerToevoeging))
                {
                    return this.Postcode?.Replace(" ", "") + this.Huisnummer;
                }
               
                // Spaces are stripped from the postcode only; postcode 1234 AB, number 12 and
                // addition a give 1234AB12Xa, and without an addition the result is 1234AB12.
                return this.Postcode?.Replace(" ", "") + this.Huisnummer + "X" + this.HuisnummerToevoeging;
            }
        }

        public override string ToString()
        {
            return BedrijfsnaamOrContactpersoon;
        }
    }
}
