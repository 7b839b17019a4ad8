/*
 * One path-based permission of a user: Gebruiker is the key, Gebruiker1 the navigation, and
 * Toegestaan may be null.
 */
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class Recht : IBusinessEntity
    {
        public int ID { get; set; }
        public int Gebruiker { get; set; }
        public string Pad { get; set; }
        public bool? Toegestaan { get; set; }

        public virtual Gebruiker Gebruiker1 { get; set; }
    }
}
