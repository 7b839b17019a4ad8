using System;
using System.Runtime.Serialization;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Een kenmerk van een park, bijvoorbeeld het aantal binnenzwembaden, etc
    /// </summary>
    public class ParkKenmerk : IBusinessEntity
    {
        /// <summary>
        /// Het uniek id in de database
        /// </summary>
        public int ID { get; set; }

        /// <summary>
        /// The foreign key to the park of this kemerk.
        /// </summary>
        public int ParkID { get; set; }

        /// <summary>
        /// De waarde zelf, bijvoorbeeld 10, false, 8, etc
        /// </summary>
        public string Waarde { get; set; }

        /// <summary>
        /// De foreign key naar het kenmerk zelf.
        /// </summary>
        public int KenmerkID { get; set; }


        [IgnoreDataMember]
        public virtual Park Park { get; set; }

        [IgnoreDataMember]
        public virtual Kenmerk Kenmerk { get; set; }

        /// <summary>
        /// Retrieves the value of the Waarde property in its correct data structure.
        /// </summary>
        public object TypedWaarde(KenmerkSoort soort)
        {
            // Same conversion as AccommodatieKenmerk.TypedWaarde, except that numeric parse
            // failures return 0 instead of null.
            switch (soort)
            {
                case KenmerkSoort.Boolean:
                    if (bool.TryParse(this.Waarde, out bool value))
                        return value;
                    else
                        return false;
                case KenmerkSoort.Decimal:
                case KenmerkSoort.Currency:
                    // If parsing fails, the fallback is a boxed int 0 and not a decimal. An
                    // unboxing cast to decimal therefore needs the successful path.
                    if (decimal.TryParse(this.Waarde, out decimal value2))
                        return value2;
                    else
                        return 0;
                case KenmerkSoort.Integer:
                    // Text that is unreadable or null gives 0, so a missing value looks the same
                    // as a real zero.
                    if (int.TryParse(this.Waarde, out int value3))
                        return value3;
                    else
                        return 0;
                case KenmerkSoort.Text:
                    // A null value becomes an empty string.
                    return (this.Waarde ?? "").ToString();
                default:
                    return this.Waarde;
            }
        }

    }
}
