/*
 * A submitted review entity with its answers; the unmapped Average summarises numeric answers, and
 * LanguageID is not persisted.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;
using System.Linq;

public class ReviewResult : IBusinessEntity
{
    public ReviewResult()
    {
        QuestionResults = new List<ReviewQuestionResult>();
    }
    public int ID { get; set; }
    public int ReviewID { get; set; }
    public bool HideOnline { get; set; }
    public int AccommodationID { get; set; }
    public int? ReservationID { get; set; }
    public string Name { get; set; }
    public string City { get; set; }
    public string Title { get; set; }
    public string Description { get; set; }
    public DateTime DateTime { get; set; }
    [NotMapped]
    public double? Average
    {
        get
        {
            // Keeps answers whose question has Type 0 and parses each with the current culture,
            // turning unparseable text into 0 and then dropping values at or below 0; each answer
            // needs its ReviewQuestion loaded, or the Type check throws.
            var results = QuestionResults.Where(x => x.ReviewQuestion.Type == 0).Select(x =>
            {
                double value;
                var valid = double.TryParse(x.Resultvalue, out value);
                return valid ? value : 0;
            }).Where(x => x > 0);
            // For example, answers 4, 4 and 5 average 4.333 and round to 4.3; Math.Round uses
            // banker's rounding, so 4.25 gives 4.2.
            if (results.Any())
                return Math.Round(results.Average(), 1);
            else
                return null;
        }
    }
    [NotMapped]
    public int? LanguageID { get; set; }
    public virtual List<ReviewQuestionResult> QuestionResults { get; set; }
}
