/*
 * Data-contract shapes for a reservation. ReservationViewmodel holds the stay dates, guest counts,
 * customers, lines and travelers. Reservation extends it with the choices offered during booking,
 * a prepayment amount, payment provider references and payment details. AccommodationWithPetCount
 * pairs an accommodation id with a pet count, and ExtraItem carries an id and a flag used by
 * reservation lines. None of these types validates or derives values.
 */
using Garrofen.Api.Responses;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto{
    [DataContract]
    public class AccommodationWithPetCount
    {
        [DataMember]
        public int AccommodationId { get; set; }
        [DataMember]
        public int NumberOfPets { get; set; }
    }

    [Serializable]
    [DataContract]
    public class ReservationViewmodel
    {
        [DataMember]
        public int? ArrangementId { get; set; }
        [DataMember]
        public int? ReservationNumber { get; set; }
        [DataMember]
        public DateTime Arrival { get; set; }
        [DataMember]
        public DateTime Departure { get; set; }
        /// <summary>
        /// Adults is required by its type, while the other guest groups are nullable, so a missing
        /// count can be told apart from zero.
        /// </summary>
        [DataMember]
        public Int32 Adults { get; set; }
        [DataMember]
        public Int32? Seniors { get; set; }
        [DataMember]
        public Int32? Childs { get; set; }
        [DataMember]
        public Int32? Babies { get; set; }
        [DataMember]
        public Int32? Youths { get; set; }
        [DataMember]
        public Int32? Pets { get; set; }
        [DataMember]
        public string Comments { get; set; }
        [DataMember]
        public decimal Total { get; set; }
        [DataMember]
        public decimal TotalRentOnly { get; set; }
        /// <summary>
        /// Customer and CustomerId are stored side by side; nothing here keeps the id in step with
        /// the object.
        /// </summary>
        [DataMember]
        public Customer Customer { get; set; }
        [DataMember]
        public Customer InvoiceCustomer { get; set; }
        [DataMember]
        public List<ReservationLine> ReservationLines { get; set; }
        /// <summary>
        /// A second list kept apart from ReservationLines; both start empty in the constructor.
        /// </summary>
        [DataMember]
        public List<ReservationLine> InformationalReservationLines { get; set; }
        [DataMember]
        public IEnumerable<Traveler> Travelers { get; set; }
        [DataMember]
        public int CustomerId { get; set; }
        [DataMember]
        public int? InvoiceCustomerId { get; set; }
        [DataMember]
        public string Freefield1 { get; set; }
        [DataMember]
        public string Freefield2 { get; set; }
        [DataMember]
        public string Freefield3 { get; set; }
        [DataMember]
        public string Freefield4 { get; set; }
        [DataMember]
        public string Freefield5 { get; set; }

        /// <summary>
        /// Fills both line lists, Customer and Travelers so callers can use them without null
        /// checks; InvoiceCustomer is not created and stays null.
        /// </summary>
        public ReservationViewmodel()
        {
            ReservationLines = new List<ReservationLine>();
            InformationalReservationLines = new List<ReservationLine>();

            this.Customer = new Customer();
            Travelers = new List<Traveler>();
        }
    }

    [DataContract]
    public class Reservation : ReservationViewmodel
    {
        [DataMember]
        public List<DateTime> PossibleDepartures { get; set; }
        [DataMember]
        public List<int> PossibleArrangements { get; set; }
        [DataMember]
        public List<RateplanDto> PossibleRateplans { get; set; }
        [DataMember]
        public List<ExtraCost> OptionalCosts { get; set; }

        /// <summary>
        /// The base constructor runs first and already sets Customer and the line lists. This one
        /// replaces Customer with another new instance and adds empty lists for departures,
        /// optional costs, rate plans and accommodations, while PossibleArrangements and
        /// PossibleAccommodationsWithNumberOfPets stay null.
        /// </summary>
        public Reservation()
        {
            this.Customer = new Customer();
            this.PossibleDepartures = new List<DateTime>();
            OptionalCosts = new List<ExtraCost>();
            PossibleRateplans = new List<RateplanDto>();
            PossibleAccommodations = new List<int>();
        }

        [DataMember]
        public decimal PrePaymentAmount { get; set; }

        /// <summary>
        /// Each payment provider has its own result code, id and URL fields; they are independent
        /// of each other, and any of them may stay null.
        /// </summary>
        [DataMember]
        public string TargetpayResultCode { get; set; }
        [DataMember]
        public string TargetpayTransactionId { get; set; }
        [DataMember]
        public string TargetPayUrl { get; set; }
        [DataMember]
        public string MollieResultCode { get; set; }
        [DataMember]
        public string MollieId { get; set; }
        [DataMember]
        public string MolliePaymentUrl { get; set; }
        [DataMember]
        public List<int> PossibleAccommodations { get; set; }
        [DataMember]
        public List<AccommodationWithPetCount> PossibleAccommodationsWithNumberOfPets { get; set; }
        [DataMember]
        public GetReservationPaymentDetailsResponse PaymentDetails { get; set; }
    }

    [Serializable]
    [DataContract]
    public class ExtraItem
    {
        [DataMember]
        public int ID { get; set; }
        [DataMember]
        public bool DisCountOwners { get; set; }
    }
}
