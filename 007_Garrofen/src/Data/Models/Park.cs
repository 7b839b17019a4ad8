using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class Park : IBusinessEntity
    {
        /// <summary>
        /// Navigation lists start empty, so code can add children to a new park without a null
        /// check.
        /// </summary>
        public Park()
        {
            ParkKenmerk = new List<ParkKenmerk>();
            ParkAfbeelding = new List<ParkAfbeelding>();
            ParkLand = new List<ParkLand>();
        }

        public override string ToString()
        {
            // Returns Name as it is, which is null when no name is set.
            return Name;
        }

        public int ID { get; set; }
        
        public int RecommendedSortOrder { get; set; }

        /// <summary>
        /// Een optionele externe ID voor deze entiteit
        /// </summary>
        public string ExternalID { get; set; }

        public string Name { get; set; }

        public int AccountID { get; set; }

        /// <summary>
        /// Of dit park gecommuniceerd kan worden met de Garrofen OTA (OTA compatible server).
        /// </summary>
        public bool GarrofenPlatformClient { get; set; }

        /// <summary>
        /// These credentials are used together with GarrofenPlatformClient.
        /// </summary>
        public string GarrofenPlatformLoginName { get; set; }
        public string GarrofenPlatformLoginAPIKey { get; set; }


        /// <summary>
        /// Stays null until a first synchronisation.
        /// </summary>
        public DateTime? LastSyncGarrofenPlatformClient { get; set; }

        /// <summary>
        /// Is true als de parkbeheerder alle accommodaties en gekoppelde verplichte extra 
        /// kosten per persoon wil laten zien. Andersom
        /// worden de accommodaties op groepering ingegeven en wordt verplichte extra kosten
        /// per groep afgehandeld
        /// </summary>
        public bool BookPerGroup { get; set; }

        /// <summary>
        /// De maximale leeftijd waarop iemand technisch beschouwd wordt als een baby
        /// </summary>
        public int? MaxAgeBaby { get; set; }

        /// <summary>
        /// De maximale leeftijd waarop iemand technisch beschouwd wordt als een kind.
        /// </summary>
        public int? MaxAgeChild { get; set; }

        /// <summary>
        /// De maximale leeftijd waarop iemand technisch beschouwd wordt als een jong volwassene.
        /// </summary>
        public int? MaxAgeYouth { get; set; }

        /// <summary>
        /// De minimale leeftijd waarop iemand technisch beschouwd wordt als een senior.
        /// </summary>
        public int? MinAgeSenior { get; set; }

        public decimal? ResortRating { get; set; }

        /// <summary>
        /// Een komma gescheiden lijst van group ID's.
        /// </summary>
        public string Groups { get; set; }

        /// <summary>
        /// The raw image bytes are left out of data-contract serialization to keep payloads small.
        /// </summary>
        [IgnoreDataMember]
        public byte[] Afbeelding { get; set; }

        public virtual Account Account { get; set; }
        public virtual IList<ParkKenmerk> ParkKenmerk { get; set; }
        public virtual IList<ParkLand> ParkLand { get; set; }
        public virtual IList<ParkAfbeelding> ParkAfbeelding { get; set; }
    }
}
