/*
 * Declares the park-level data contracts. ParkSettings gathers a park's name, external id, age
 * limits, rating and sort order with lists of ParkImage, ParkFeature and ParkText. ParkText holds
 * one language's set of texts, ParkFeature a name, group and value, and ParkImage a named image
 * with an order number.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class ParkFeature
    {
        /// <summary>
        /// An empty parameterless constructor, so every property keeps its default value until set.
        /// </summary>
        public ParkFeature()
        {            
        }

        [DataMember]
        public string FeatureName { get; set; }
        [DataMember]
        public string FeatureGroup { get; set; }
        [DataMember]
        public string FeatureValue { get; set; }
    }

    [DataContract]
    public class ParkText
    {
        /// <summary>
        /// An empty parameterless constructor, so every text stays null until set.
        /// </summary>
        public ParkText()
        {            
        }

        [DataMember]
        public string Language { get; set; }
        [DataMember]
        public string ShortDescription { get; set; }
        [DataMember]
        public string Usp { get; set; }
        [DataMember]
        public string BookingInfo { get; set; }
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public string Location { get; set; }
        [DataMember]
        public string Name { get; set; }
    }

    [DataContract]
    public class ParkImage
    {
        /// <summary>
        /// An empty parameterless constructor, so OrderNumber is 0 and the strings are null until
        /// set.
        /// </summary>
        public ParkImage()
        {            
        }

        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string ExternalID { get; set; }
        [DataMember]
        public int OrderNumber { get; set; }
    }

    [DataContract]
    public class ParkSettings
    {
        [DataMember]
        public string ParkName { get; set; }
        [DataMember]
        public string ExternalID { get; set; }
        [DataMember]
        public bool BookPerGroup { get; set; }
        /// <summary>
        /// The age limits are nullable ints, so each one can be left unset.
        /// </summary>
        [DataMember]
        public int? MaxAgeBaby { get; set; }
        [DataMember]
        public int? MaxAgeChild { get; set; }
        [DataMember]
        public int? MaxAgeYouth { get; set; }
        [DataMember]
        public int? MinAgeSenior { get; set; }
        /// <summary>
        /// Declared as IList rather than List, so any IList implementation can be assigned. None is
        /// created here, so the lists are null until assigned.
        /// </summary>
        [DataMember]
        public IList<ParkImage> ParkImages { get; set; }
        [DataMember]
        public IList<ParkFeature> ParkFeatures { get; set; }
        [DataMember]
        public IList<ParkText> ParkTexts { get; set; }
        [DataMember]
        public decimal? ParkRating { get; set; }
        /// <summary>
        /// Groups is a single string, not a list.
        /// </summary>
        [DataMember]
        public string Groups { get; set; }
        [DataMember]
        public int RecommendedSortOrder { get; set; }
    }
}
