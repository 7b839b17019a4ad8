/*
 * Defines letter and mail layouts. LayoutBrief carries the language-independent name, type,
 * IsDeleted and last-change moments and a row stamp. It holds LayoutBriefTaal rows, each tied back
 * by LayoutBriefID and TaalID and carrying that language's subject, mail template and letter body.
 * The constructor starts the language collection empty so texts can be added to a new layout
 * without a null check.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;


namespace Garrofen.Data.Models
{
    public class LayoutBriefTaal : IBusinessEntity
    {
        public Int32 ID { get; set; }
        public Int32 LayoutBriefID { get; set; }
        public Int32 TaalID { get; set; }
        public String Naam { get; set; }

        public String Onderwerp { get; set; }
        public String MailTemplate { get; set; }
        public String Brief { get; set; }
        public Int32 Type { get; set; }

        public virtual LayoutBrief LayoutBrief { get; set; }
        public virtual Taal Taal { get; set; }
    }
    public class LayoutBrief : IBusinessEntity, IIsDeleted, IDatumtijdLaatstGewijzigd
    {
        public LayoutBrief()
        {
            this.LayoutBriefTalen = new List<LayoutBriefTaal>();
        }

        public Int32 ID { get; set; }
         
        public Byte[] TimeStamp { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        /// <summary>
        /// IsDeleted holds a moment, not a bool.
        /// </summary>
        public DateTime? IsDeleted { get; set; }
        public string MeesturenBijLayoutIDs { get; set; }

        public String Naam { get; set; }
        public Int32 Type { get; set; }

        public Boolean UseForOnlineAcceptanceTerms { get; set; }

        public virtual ICollection<LayoutBriefTaal> LayoutBriefTalen { get; set; }

        public override string ToString()
        {
            return Naam;
        }
    }
}
