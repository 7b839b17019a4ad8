/*
 * Holds an arrangement's name, description and image strings in several sizes and formats, with
 * one instance per ArrangementId.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class ArrangementImages
    {
        [DataMember]
        public int ArrangementId { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public string ImageLarge { get; set; }
        [DataMember]
        public string ImageMedium { get; set; }
        [DataMember]
        public string ImageSmall { get; set; }
        /// <summary>
        /// The numbered and Webp image strings from here on have internal setters, so only code in
        /// this assembly assigns them, while other callers can only read them.
        /// </summary>
        [DataMember]
        public string Image1400 { get; internal set; }
        [DataMember]
        public string Image800 { get; internal set; }
        [DataMember]
        public string Image400 { get; internal set; }
        [DataMember]
        public string Image200 { get; internal set; }
        [DataMember]
        public string ImageWebp1400 { get; internal set; }
        [DataMember]
        public string ImageWebp800 { get; internal set; }
        [DataMember]
        public string ImageWebp400 { get; internal set; }
        [DataMember]
        public string ImageWebp200 { get; internal set; }
        [DataMember]
        public string ImageWebp2000 { get; internal set; }
    }
}
