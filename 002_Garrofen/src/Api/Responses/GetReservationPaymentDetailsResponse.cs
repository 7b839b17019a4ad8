using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
  /// <summary>
  /// Payment amounts are decimals here, unlike the int cent fields in the reservation request, so
  /// they are not in cents. The two payment dates are non-nullable, so an unset date arrives as
  /// DateTime.MinValue.
  /// </summary>
  [DataContract]
  public class GetReservationPaymentDetailsResponse
  {
    /// <summary>
    /// Total outstanding amount
    /// </summary>
    [DataMember]
    public decimal TotalOutstandingAmount { get; set; }

    /// <summary>
    /// Total amount payed
    /// </summary>
    [DataMember]
    public decimal PayedAmount { get; set; }

    ///<summary>
    /// Total amount of the stay
    ///</summary>
    [DataMember]
    public decimal TotalAmount { get; set; }

    ///<summary>
    /// Total amount to be paid now
    ///</summary>
    [DataMember]
    public decimal FirstPaymentAmount { get; set; }

    ///<summary>
    /// Total amount to be paid remainingly
    ///</summary>
    [DataMember]
    public decimal SecondPaymentAmount { get; set; }

    ///<summary>
    /// Amount to be paid on arrival
    ///</summary>
    [DataMember]
    public decimal PayOnArrival { get; set; }

    ///<summary>
    /// Date of the first payment
    ///</summary>
    [DataMember]
    public System.DateTime FirstPaymentDate { get; set; }

    ///<summary>
    /// Date of the second payment
    ///</summary>
    [DataMember]
    public System.DateTime SecondPaymentDate { get; set; }

  }
}
