/*
 * Links one review to an accommodation by ID, with a navigation back to Review.
 */
using Garrofen.Data.Interfaces;

public class ReviewAccommodation : IBusinessEntity
{
    public int ID { get; set; }
    public int ReviewID { get; set; }
    public int AccommodationID { get; set; }
    public virtual Review Review { get; set; }
}
