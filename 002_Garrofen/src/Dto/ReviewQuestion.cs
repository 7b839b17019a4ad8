/*
 * Data-contract shapes for a review question and its per-language title, description and type
 * value, with each translation linked back through ReviewQuestionID.
 */
using System;
using System.Runtime.Serialization;
using System.Collections.Generic;

namespace Garrofen.Dto
{
    [DataContract]
    public class ReviewQuestion
    {
        /// <summary>
        /// Starts the translations as an empty list so a new instance can be filled at once.
        /// </summary>
        public ReviewQuestion()
        {
            this.ReviewQuestionLanguage = new List<ReviewQuestionLanguage>();
        }

        [DataMember]
        public int ID { get; set; }
        [DataMember]
        public int ReviewID { get; set; }
        /// <summary>
        /// Type and QuestionType are two separate integer fields; their values are not interpreted
        /// here.
        /// </summary>
        [DataMember]
        public int Type { get; set; }
        [DataMember]
        public bool Required { get; set; }
        [DataMember]
        public bool ShowInTotals { get; set; }
        [DataMember]
        public bool ShowInReview { get; set; }
        [DataMember]
        public int QuestionType { get; set; }

        /// <summary>
        /// Declared virtual so a subclass can override this collection property; it is still
        /// serialized as a data member.
        /// </summary>
        [DataMember]
        public virtual ICollection<ReviewQuestionLanguage> ReviewQuestionLanguage { get; set; }
    }

    [DataContract]
    public class ReviewQuestionLanguage
    {
        [DataMember]
        public int ID { get; set; }
        [DataMember]
        public int ReviewQuestionID { get; set; }
        [DataMember]
        public int LanguageID { get; set; }
        [DataMember]
        public string Title { get; set; }
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public string QuestionTypeValue { get; set; }
    }
}
