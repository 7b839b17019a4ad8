using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Language version of a document layout: the report layout (Rapport, RapportXml) and the
    /// e-mail subject, text and template used to send it.
    /// </summary>
    public class ReserveringLayoutTaal : IBusinessEntity
    {
        public int ID { get; set; }
        public int ReserveringLayoutID { get; set; }
        public int TaalID { get; set; }
        public byte[] Rapport { get; set; }
        public byte[] RapportXml { get; set; }
        public string EmailOnderwerp { get; set; }
        public string EmailTekst { get; set; }
        public string MailTemplate { get; set; }

        public virtual ReserveringLayout ReserveringLayout { get; set; }
        public virtual Taal Taal { get; set; }
    }
}
