/*
 * Entity whose default value is stored as text and whose kind is an int code; TypedDefaultWaarde
 * turns that text into a bool, decimal, int or string according to Soort. It links to
 * accommodation rows and per-language descriptions through two collections.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Data.Models
{
    public class Kenmerk : IBusinessEntity, IDatumtijdLaatstGewijzigd
    {
        /// <summary>
        /// Both collections start as empty lists, so a new instance can be iterated or added to
        /// before any load.
        /// </summary>
        public Kenmerk()
        {
            this.AccommodatieKenmerk = new List<AccommodatieKenmerk>();
            this.KenmerkOmschrijving = new List<KenmerkOmschrijving>();
        }

        public int ID { get; set; }
        public string Naam { get; set; }
        /// <summary>
        /// Holds a KenmerkSoort value as an int; TypedDefaultWaarde casts it, and an int outside
        /// the enum falls to the default branch and returns the raw text.
        /// </summary>
        public int Soort { get; set; }
        public string DefaultWaarde { get; set; }
        public int Regelnummer { get; set; }
        public bool IsObject { get; set; }
        public string Groep { get; set; }
        public int Sortering { get; set; }
        public bool UseForFilter { get; set; }
        public int? ParkID { get; set; }
        public string ExternID { get; set; }
        public FeatureType FeatureType { get; set; }
        public bool OnlyOffline { get; set; }

        public int? Priority { get; set; }
        public bool IsParkFeature { get; set; }
        public bool IsTag { get; set; }

        [NotMapped]
        public string[] PossibleValues { get; set; }

        public Guid? Guid { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        public virtual IList<AccommodatieKenmerk> AccommodatieKenmerk { get; set; }
        public virtual IList<KenmerkOmschrijving> KenmerkOmschrijving { get; set; }

        /// <summary>
        /// Gets the default value based on the Soort value
        /// </summary>
        [NotMapped]
        public object TypedDefaultWaarde
        {
            get
            {
                // Null and empty text both give null before Soort is looked at.
                if (string.IsNullOrEmpty(DefaultWaarde))
                    return null;

                switch ((KenmerkSoort)Soort)
                {
                    // bool.TryParse accepts only True or False in any letter case, so text such as
                    // 1 or yes gives false.
                    case KenmerkSoort.Boolean:
                        bool b = false;
                        if (bool.TryParse(DefaultWaarde, out b))
                            return b;
                        return false;
                    case KenmerkSoort.Decimal:
                    // Decimal and Currency share one path; parsing uses the current culture, so
                    // 12,50 and 12.50 can read differently depending on machine settings.
                    case KenmerkSoort.Currency:
                        decimal d = 0;
                        if (decimal.TryParse(DefaultWaarde, out d))
                            return d;
                        return false;
                    case KenmerkSoort.Integer:
                        int i = 0;
                        if (int.TryParse(DefaultWaarde, out i))
                            return i;
                        return false;
                    case KenmerkSoort.Text:
                        return DefaultWaarde;
                    default:
                        return DefaultWaarde;
                }
            }
        }
    }
}
