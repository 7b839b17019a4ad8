/*
 * Models one traveller on a booking with contact, identity-document and stay details. It derives
 * an age that the group methods compare with the limits in an InstellingBase. Each group method
 * returns 1 or 0 so callers can sum them across travellers.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Data.Models
{
    public class ReserveringReiziger : IBusinessEntity
    {
        /// <summary>
        /// Whole years from Geboortedatum, recomputed from today on each read: a year is taken off
        /// while this year's birthday is still ahead, so someone born in August is 13 in March of
        /// the year they turn 14. Without a birth date it is the current year minus Geboortejaar,
        /// ignoring the birthday.
        /// </summary>
        [NotMapped]
        public int Leeftijd
        {
            get
            {
                if (!this.Geboortedatum.HasValue) return DateTime.Now.Year - this.Geboortejaar;

                var today = DateTime.Today;
                var age = today.Year - this.Geboortedatum.Value.Year;
                if (this.Geboortedatum.Value > today.AddYears(-age)) age--;
                return age;
            }
        }

        /// <summary>
        /// With limits Baby 2, Kind 12, Senior 65, ages up to 2 count as Baby, 3–12 as Kind, 13–65
        /// as Volwassen and 66 up as Senior. Each age lands in one of the four when Baby ≤ Kind ≤
        /// Senior. A missing Baby or Kind limit counts as 0, and a missing Senior limit means no
        /// Senior and no upper bound for Volwassen.
        /// </summary>
        public int Baby(InstellingBase settings) => this.Leeftijd <= settings.Baby.GetValueOrDefault() ? 1 : 0;

        public int Kind(InstellingBase settings) => this.Leeftijd > settings.Baby.GetValueOrDefault() && this.Leeftijd <= settings.Kind.GetValueOrDefault() ? 1 : 0;

        public int Senior(InstellingBase settings) => this.Leeftijd > settings.Senior.GetValueOrDefault(int.MaxValue) ? 1 : 0;

        public int Volwassen(InstellingBase settings) => this.Leeftijd > settings.Kind.GetValueOrDefault() && this.Leeftijd <= settings.Senior.GetValueOrDefault(int.MaxValue) ? 1 : 0;

        /// <summary>
        /// Tested against its own limit only, so a traveller can count as both Jongeren and Baby or
        /// Kind.
        /// </summary>
        public int Jongeren(InstellingBase settings) => this.Leeftijd <= settings.Jongeren.GetValueOrDefault() ? 1 : 0;

        public override string ToString()
        {
            // Uses the short date format; with no birth date the text after the dash is empty.
            return $"{this.Naam} - {this.Geboortedatum:d}";
        }

        public Int32 ID { get; set; }
        public String Naam { get; set; }
        public Int32 Geboortejaar { get; set; }
        public Int32 Reservering { get; set; }
        public String Email { get; set; }
        public String Telefoon { get; set; }
        public String Adres { get; set; }
        public String Postcode { get; set; }
        public String Plaats { get; set; }
        public String Kenteken { get; set; }
        public String IdKaart { get; set; }
        public IdKaartType? IdKaartType { get; set; }
        public DateTime? IdKaartDatum { get; set; }
        public Geslacht Geslacht { get; set; }
        public Int32? Land { get; set; }
        public Int32? Accommodatie { get; set; }
        public String StEnDExemptId { get; set; }

        public virtual Reservering Reservering1 { get; set; }
        public virtual Land Land1 { get; set; }
        public virtual Accommodatie Accommodatie1 { get; set; }
        public DateTime? Geboortedatum { get; set; }
        public DateTime? Aankomst { get; set; }
        public DateTime? Vertrek { get; set; }
    }
}
