/*
 * Entity row for one audit entry: the user key Gebruiker (navigated through Gebruiker1), the
 * object's type and ID, an action code, before and after text, and when, where and in which time
 * zone it happened.
 */
using Garrofen.Data.Interfaces;
using System;

namespace Garrofen.Data.Models
{
    public class Audit : IBusinessEntity
    {
        public int ID { get; set; }
        public int Gebruiker { get; set; }
        public int ObjectType { get; set; }
        public int ObjectID { get; set; }
        public int Actie { get; set; }
        public string ObjectVoor { get; set; }
        public string ObjectNa { get; set; }
        public System.DateTime Datum { get; set; }
        public string Info { get; set; }
        public string Computer { get; set; }
        public string TimeZone { get; set; }
    
        public virtual Gebruiker Gebruiker1 { get; set; }
    }
}
