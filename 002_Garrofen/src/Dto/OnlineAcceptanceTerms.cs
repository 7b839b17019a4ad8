using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Online verklaring
    /// </summary>
    [DataContract]
    public class OnlineAcceptanceTerms
    {
        /// <summary>
        /// id 
        /// </summary>
        [DataMember]
        public int LanguageID { get; set; }

        /// <summary>
        /// Naam
        /// </summary>
        [DataMember]
        public string Name { get; set; }

        /// <summary>
        /// Url naar de pdf
        /// </summary>
        [DataMember]
        public string DocumentPdf { get; set; }

        /// <summary>
        /// Url naar de html
        /// </summary>
        [DataMember]
        public string DocumentHtml { get; set; }
    }
}
