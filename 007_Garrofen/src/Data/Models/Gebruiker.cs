/*
 * Entity for an application user with a name, Windows-login settings, a Wachtwoord value, rights
 * and audit entries, soft-delete and last-changed timestamps, and a Timestamp column for
 * concurrency.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class Gebruiker : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// Audit and Recht start as empty lists, so a new user can take entries before it is saved.
        /// </summary>
        public Gebruiker()
        {
            this.Audit = new List<Audit>();
            this.Recht = new List<Recht>();
        }

        /// <summary>
        /// EF concurrency token: saving from a stale copy fails instead of overwriting a newer
        /// change.
        /// </summary>
        [Timestamp]
        public byte[] TimeStamp { get; set; }

        public int ID {get;set;}
        public string Naam { get; set; }
        public string WindowsNaam { get; set; }
        public Nullable<DateTime> DatumtijdLaatstGewijzigd { get; set; }
        public Nullable<DateTime> IsDeleted { get; set; }
        public bool WindowsAuthenticatie { get; set; }
        public string Wachtwoord { get; set; }
        public virtual IList<Audit> Audit { get; set; }
        public virtual IList<Recht> Recht { get; set; }
        public Nullable<int> SourceRights { get; set; }
        public bool IsV2 { get; set; }
        public string GarrofenAccountName { get; set; }
        public bool NieuweRechtenStandaardAan { get; set; }
        /// <summary>
        /// Nullable, so a user who has never logged in has no value here.
        /// </summary>
        public DateTime? LastLogin { get; set; }

        public override string ToString()
        {
            return Naam;
        }
    }
}
