/*
 * Entity for one dated price row of an accommodation or arrangement, stored by EF and serialized
 * by data contract. PrijsType chooses which price column GetPrice, SetPrijs and ToString act on.
 * PrijsWaarde holds the base price, and the other price columns are nullable and may be empty.
 * Several members are NotMapped yet DataMember, so they appear in serialized output but never
 * reach the table. PrijsType is one of them, so a row read from the database starts as Standaard
 * from the constructor.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    [DataContract]
    public class Boekingstabel : IBusinessEntity, IDatumtijdLaatstGewijzigd
    {
        /// <summary>
        /// Standaard makes the price methods use PrijsWaarde until a caller switches PrijsType, and
        /// the empty Actions dictionary lets callers add entries without a null check.
        /// Data-contract deserialization does not run constructors, so a deserialized row gets
        /// these values only from the payload.
        /// </summary>
        public Boekingstabel()
        {
            PrijsType = PrijsType.Standaard;
            Actions = new Dictionary<int, decimal>();
        }
        [DataMember]
        public Nullable<int> ParkID { get; set; }
        [DataMember]
        public string ExternID { get; set; }
        [DataMember]
        public int ID { get; set; }
        [DataMember]
        public int PrijsID { get; set; }
        [IgnoreDataMember]
        [DataMember]
        public virtual Accommodatie Accommodatie { get; set; }
        [DataMember]
        public Nullable<int> AccommodatieID { get; set; }
        [DataMember]
        public Nullable<int> ArrangementID { get; set; }
        [DataMember]
        public System.DateTime Datum { get; set; }
        [DataMember]
        public int MinimumAantalNachten { get; set; }
        [DataMember]
        public Nullable<int> MaxStay { get; set; }

        [DataMember]
        public Nullable<int> MaxStayOverride { get; set; }

        /// <summary>
        /// Base price for PrijsType Standaard. It is also ToString's fallback and the number
        /// PrijsMetMinStay shows.
        /// </summary>
        [DataMember(Name = "Prijs")]
        public decimal PrijsWaarde { get; set; }
        [DataMember]
        public decimal OriginalBasePrice { get; set; }
        [DataMember]
        public Nullable<decimal> SingleStay { get; set; }
        [DataMember]
        public Nullable<decimal> TripleStay { get; set; }
        [DataMember]
        public Nullable<decimal> QuadStay { get; set; }
        [DataMember]
        public decimal? ExtraPerson { get; set; }
        [DataMember]
        public decimal? ExtraChild { get; set; }
        [DataMember]
        public decimal? ExtraBaby { get; set; }
        [DataMember]
        public Nullable<decimal> ExtraSenior { get; set; }
        [DataMember]
        public bool NoDiscounts { get; set; }
        [DataMember]
        public int AantalNachten { get; set; }
        [DataMember]
        public System.DateTime EindDatum { get; set; }
        /// <summary>
        /// Not stored, so it only reflects the current caller's choice. It is still serialized and
        /// travels with the row.
        /// </summary>
        [NotMapped]
        [DataMember]
        public PrijsType PrijsType { get; set; }
        [DataMember]
        public bool HandmatigAangepast { get; set; }
        [DataMember]
        public bool Uitgeschakeld { get; set; }
        [DataMember]
        public bool Beschikbaar { get; set; }
        [DataMember]
        public Nullable<System.DateTime> IsDeleted { get; set; }
        [NotMapped]
        [DataMember]
        public int AmountAvailable { get; set; }
        [DataMember]
        public bool IsPrijsPerPersoon { get; set; }
        [DataMember]
        public int BeschikbareUren { get; set; }
        [NotMapped]
        [DataMember]
        public string PrijsMetMinStay
        {
            get
            {
                // When the minimum stay is above one night, the plain price is followed by the
                // night count. For example, PrijsWaarde 85.50 with MinimumAantalNachten 3 gives
                // "85.50 (3)" in a culture with a dot separator. For 0 or 1 nights the price is
                // formatted as currency with two decimals instead.
                if (this.MinimumAantalNachten > 1)
                {
                    return string.Format("{0} ({1})", this.PrijsWaarde, this.MinimumAantalNachten);
                }
                return this.PrijsWaarde.ToString("c2");
            }
        }
        /// <summary>
        /// Returns the column that matches PrijsType: SingeStay reads SingleStay, and Baby, Child
        /// and Senior read ExtraBaby, ExtraChild and ExtraSenior. The other cases read the column
        /// of their own name. Only Standaard is sure to give a value; the rest give null when their
        /// column is unset, and so does any unlisted PrijsType.
        /// </summary>
        public Nullable<decimal> GetPrice()
        {
            switch (PrijsType)
            {
                case PrijsType.SingeStay:
                    {
                        return this.SingleStay;
                    }
                case PrijsType.Standaard:
                    {
                        return this.PrijsWaarde;
                    }
                case PrijsType.TripleStay:
                    {
                        return this.TripleStay;
                    }
                case PrijsType.QuadStay:
                    {
                        return this.QuadStay;
                    }
                case PrijsType.ExtraPerson:
                    {
                        return this.ExtraPerson;
                    }
                case PrijsType.Baby:
                    {
                        return this.ExtraBaby;
                    }
                case PrijsType.Child:
                    {
                        return this.ExtraChild;
                    }
                case PrijsType.Senior:
                    {
                        return this.ExtraSenior;
                    }
                default:
                    break;
            }
            return null;
        }
        /// <summary>
        /// Writes prijs to the same column GetPrice reads for the current PrijsType, so setting and
        /// then reading returns prijs. For an unlisted PrijsType the call changes nothing.
        /// </summary>
        public void SetPrijs(decimal prijs)
        {
            switch (PrijsType)
            {
                case PrijsType.SingeStay:
                    {
                        this.SingleStay = prijs;
                        break;
                    }
                case PrijsType.Standaard:
                    {
                        this.PrijsWaarde = prijs;
                        break;
                    }
                case PrijsType.TripleStay:
                    {
                        this.TripleStay = prijs;
                        break;
                    }
                case PrijsType.QuadStay:
                    {
                        this.QuadStay = prijs;
                        break;
                    }
                case PrijsType.ExtraPerson:
                    {
                        this.ExtraPerson = prijs;
                        break;
                    }
                case PrijsType.Baby:
                    {
                        this.ExtraBaby = prijs;
                        break;
                    }
                case PrijsType.Child:
                    {
                        this.ExtraChild = prijs;
                        break;
                    }
                case PrijsType.Senior:
                    {
                        this.ExtraSenior = prijs;
                        break;
                    }
                default:
                    {
                        break;
                    }
            }
        }
        /// <summary>
        /// These NotMapped members, like AmountAvailable above, exist only in memory and in the
        /// serialized contract. EF never saves or loads them.
        /// </summary>
        [NotMapped]
        [DataMember]
        public decimal AmountIncludedCostsWithRent { get; set; }
        [NotMapped]
        [DataMember]
        public decimal AmountIncludedCosts { get; set; }
        [NotMapped]
        [DataMember]
        public Nullable<int> ReserveringsGroep { get; set; }
        [NotMapped]
        [DataMember]
        public Nullable<int> MaxAantalNachten { get; set; }
        [NotMapped]
        [DataMember]
        public Actie Action { get; set; }
        [DataMember]
        public bool IsAankomstDag { get; set; }
        [DataMember]
        public Nullable<bool> IsVertrekDag { get; set; }
        /// <summary>
        /// The contract name PrijsObject keeps this navigation apart from PrijsWaarde, which is
        /// already serialized under the name Prijs.
        /// </summary>
        [DataMember(Name = "PrijsObject")]
        public virtual Prijs Prijs { get; set; }
        /// <summary>
        /// Not stored, so any entries are gone once the row is loaded again from the database.
        /// </summary>
        [NotMapped]
        [DataMember]
        public Dictionary<int, decimal> Actions { get; set; }
        [NotMapped]
        [DataMember]
        public Arrangement Arrangement { get; set; }

        /// <summary>
        /// Uses the same column choice as GetPrice, but an unset nullable column gives an empty
        /// string, and an unlisted PrijsType falls back to PrijsWaarde rather than null. The number
        /// is printed in the current culture without a currency symbol, unlike the single-night
        /// branch of PrijsMetMinStay.
        /// </summary>
        public override string ToString()
        {
            switch (PrijsType)
            {
                case PrijsType.SingeStay:
                    {
                        return SingleStay.ToString();
                    }
                case PrijsType.Standaard:
                    {
                        return this.PrijsWaarde.ToString();
                    }
                case PrijsType.TripleStay:
                    {
                        return TripleStay.ToString();
                    }
                case PrijsType.QuadStay:
                    {
                        return QuadStay.ToString();
                    }
                case PrijsType.ExtraPerson:
                    {
                        return ExtraPerson.ToString();
                    }
                case PrijsType.Baby:
                    {
                        return ExtraBaby.ToString();
                    }
                case PrijsType.Child:
                    {
                        return ExtraChild.ToString();
                    }
                case PrijsType.Senior:
                    {
                        return ExtraSenior.ToString();
                    }
                default:
                    {
                        return this.PrijsWaarde.ToString();
                    }
            }
        }

        [DataMember]
        public Nullable<System.DateTime> DatumtijdLaatstGewijzigd { get; set; }
    }
}
