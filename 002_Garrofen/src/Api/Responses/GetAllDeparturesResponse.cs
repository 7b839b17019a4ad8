/*
 * Defines a flat serializable record for one departing stay and a response that lists these
 * records. Each record holds the stay dates, the guest's name and contact details, the object, the
 * reservation number, the status and the payment card. Every property is a DataMember, so every
 * one is serialized.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class DepartureData
  {
    [DataMember]
    public System.DateTime Departure { get; set; }
    [DataMember]
    public System.DateTime Arrival { get; set; }
    [DataMember]
    public string Title { get; set; }
    [DataMember]
    public string FirstName { get; set; }
    [DataMember]
    public string LastName { get; set; }
    [DataMember]
    public string MiddleName { get; set; }
    [DataMember]
    public string CountryCode { get; set; }
    [DataMember]
    public string Email { get; set; }
    /// <summary>
    /// ObjectId, ReservationNumber and CommunicationCount are ints, so an unset value serializes as
    /// 0 rather than being left out.
    /// </summary>
    [DataMember]
    public int ObjectId { get; set; }
    [DataMember]
    public string ObjectName { get; set; }
    [DataMember]
    public int ReservationNumber { get; set; }
    [DataMember]
    public string Phone { get; set; }
    [DataMember]
    public string Mobile { get; set; }
    /// <summary>
    /// Reservation status text, GUID, guest id, number of documents sent for it and payment card.
    /// </summary>
    [DataMember] public string Status { get; set; }
    [DataMember] public string Guid { get; set; }
    [DataMember] public string RoomStayGuestId { get; set; }
    [DataMember] public int CommunicationCount { get; set; }
    [DataMember] public string PaymentCard { get; set; }

  }

  [DataContract]
  public class GetAllDeparturesResponse
  {
    /// <summary>
    /// Starting with an empty list lets callers add records straight away and keeps Result from
    /// being null.
    /// </summary>
    public GetAllDeparturesResponse()
    {
      Result = new List<DepartureData>();
    }

    [DataMember]
    public List<DepartureData> Result { get; set; }
  }
}
