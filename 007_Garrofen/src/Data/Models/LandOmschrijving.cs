/*
 * Holds one country's description in one language, keyed by the numbers in Land and Taal. The
 * Land1 and Taal1 objects are left out of serialized output, and ToString returns Omschrijving.
 */
using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class LandOmschrijving : IBusinessEntity
    {
        public Int32 ID { get; set; }
        public Int32 Taal { get; set; }
        public Int32 Land { get; set; }
        public String Omschrijving { get; set; }

        [System.Runtime.Serialization.IgnoreDataMember]
        public virtual Land Land1 { get; set; }
        [System.Runtime.Serialization.IgnoreDataMember]
        public virtual Taal Taal1 { get; set; }

        public override string ToString()
        {
            return Omschrijving;
        }
    }
}
