/*
 * One answer to a question within a review result, stored as text.
 */
using Garrofen.Data.Interfaces;

public class ReviewQuestionResult : IBusinessEntity
{
    public int ID { get; set; }
    public int ReviewResultID { get; set; }
    public int ReviewQuestionID { get; set; }
    public string Resultvalue { get; set; }
    public virtual ReviewQuestion ReviewQuestion { get; set; }
}
