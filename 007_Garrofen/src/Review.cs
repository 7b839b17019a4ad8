/*
 * A review definition entity holding a name, a flag for hiding new results and a nullable
 * IsDeleted date, with virtual collections of linked accommodations, questions and results; the
 * constructor starts the collections empty.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;

public class Review : IIsDeleted, IBusinessEntity
{
    public Review()
    {
        ReviewAccommodation = new List<ReviewAccommodation>();
        ReviewQuestion = new List<ReviewQuestion>();
        ReviewResult = new List<ReviewResult>();
    }
    public int ID { get; set; }
    public string Name { get; set; }
    public bool HideNewReviewResult { get; set; }
    public DateTime? IsDeleted { get; set; }
    public virtual ICollection<ReviewAccommodation> ReviewAccommodation { get; set; }
    public virtual ICollection<ReviewQuestion> ReviewQuestion { get; set; }
    public virtual ICollection<ReviewResult> ReviewResult { get; set; }
}
