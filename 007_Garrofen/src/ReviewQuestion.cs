/*
 * A review question entity with its type, order, required flag and display flags. Its text lives
 * in ReviewQuestionLanguage rows, and the unmapped Title and Description read from whichever
 * language row the collection yields first.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;
using System.Linq;

public class ReviewQuestion : IBusinessEntity
{
    public ReviewQuestion()
    {
        ReviewQuestionLanguage = new List<ReviewQuestionLanguage>();
        ReviewQuestionResult = new List<ReviewQuestionResult>();
    }
    public int ID { get; set; }
    public int ReviewID { get; set; }
    public int Type { get; set; }
    public bool Required { get; set; }
    public bool ShowInTotals { get; set; }
    public bool ShowInReview { get; set; }
    public int QuestionType { get; set; }
    public int ReviewQuestionOrder { get; set; }
    public override string ToString()
    {
        return Title;
    }
    /// <summary>
    /// The empty setter discards assignments; with no language rows the getter returns null, and
    /// ToString then returns null too.
    /// </summary>
    [NotMapped]
    public string Title
    {
        get
        {
            // FirstOrDefault ignores LanguageID, so the result follows the collection's
            // enumeration order.
            var lang = ReviewQuestionLanguage.FirstOrDefault();
            return lang?.Title;
        }
        set { }
    }
    [NotMapped]
    public string Description
    {
        get
        {
            var lang = ReviewQuestionLanguage.FirstOrDefault();
            return lang?.Description;
        }
        set { }
    }
    public virtual Review Review { get; set; }
    public virtual ICollection<ReviewQuestionLanguage> ReviewQuestionLanguage { get; set; }
    public virtual ICollection<ReviewQuestionResult> ReviewQuestionResult { get; set; }
}

/// <summary>
/// Per-language question text; unlike the other entities, it does not implement IBusinessEntity.
/// </summary>
public class ReviewQuestionLanguage
{
    public int ID { get; set; }
    public int ReviewQuestionID { get; set; }
    public int LanguageID { get; set; }
    public string Title { get; set; }
    public string Description { get; set; }
    public string QuestionTypeValue { get; set; }
    public virtual ReviewQuestion ReviewQuestion { get; set; }
}
