using System;
using System.Runtime.Serialization;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Een kenmerk van een accommodatie, bijvoorbeeld het aantal slaapkamers, hond toelaatbaar, aantal personen, etc
    /// </summary>
    public class AccommodatieKenmerk : IBusinessEntity
    {
        /// <summary>
        /// Het uniek id in de database
        /// </summary>
        public int ID { get; set; }

        /// <summary>
        /// The foreign key to the accommodatie of this kemerk.
        /// </summary>
        public int AccommodatieID { get; set; }

        /// <summary>
        /// De waarde zelf, bijvoorbeeld 10, false, 8, etc
        /// </summary>
        public string Waarde { get; set; }

        /// <summary>
        /// De foreign key naar het kenmerk zelf.
        /// </summary>
        public int KenmerkID { get; set; }


        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie { get; set; }

        [IgnoreDataMember]
        public virtual Kenmerk Kenmerk { get; set; }

        /// <summary>
        /// Retrieves the value of the Waarde property in its correct data structure.
        /// </summary>
        public object TypedWaarde(KenmerkSoort soort)
        {
            // Waarde is stored as text and converted according to the given kind. Parsing uses the
            // current culture, so "1,5" and "1.5" can read differently on different machines.
            switch (soort)
            {
                case KenmerkSoort.Boolean:
                    // Text that is unreadable or null gives false, never null.
                    if (bool.TryParse(this.Waarde, out bool value))
                        return value;
                    else
                        return false;
                case KenmerkSoort.Decimal:
                case KenmerkSoort.Currency:
                    // For decimal and currency kinds, text that cannot be parsed gives null here.
                    // This is unlike ParkKenmerk, which returns 0.
                    if (decimal.TryParse(this.Waarde, out decimal value2))
                        return value2;
                    else
                        return null;
                case KenmerkSoort.Integer:
                    // Text that cannot be parsed gives null, so callers must allow for a missing
                    // number.
                    if (int.TryParse(this.Waarde, out int value3))
                        return value3;
                    else
                        return null;
                case KenmerkSoort.Text:
                    // A null value becomes an empty string, so the text kind never returns null.
                    return (this.Waarde ?? "").ToString();
                default:
                    // Unknown kinds return the raw string, which can be null.
                    return this.Waarde;
            }
        }

    }
}
