/*
 * Declares the request messages of a ServiceStack web API. Each class is a plain data carrier. Its
 * [Route] attributes bind it to URL templates and HTTP verbs, and its IReturn or IReturnVoid
 * marker fixes the response type that a typed client deserializes. Every routed class except
 * VerifyUser carries [Authenticate], so ServiceStack requires an authenticated session before the
 * request is handled. Accomodation, ExtraCostSpecification and ResultValue have no routes and only
 * appear as nested payload shapes inside other requests.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using ServiceStack;
using Garrofen.Api.Responses;

namespace Garrofen.Api.Services
{
	/// <summary>
	/// Because the class is a [DataContract], only properties marked [DataMember] are serialized,
	/// so a new property without that attribute would not travel on the wire. POST reads From,
	/// Until and ObjectId from the body, while the GET templates take them from path segments.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Gets the definitions of the prices")]
	[Route("/GetPriceDefinitions", "POST")]
	[Route("/GetPriceDefinitions/{From}/{Until}", "GET")]
	[Route("/GetPriceDefinitions/{From}/{Until}/{ObjectId}", "GET")]
	public class GetPriceDefinitions : IReturn<GetPriceDefinitionsResponse>
	{
		/// <summary>
		/// Nullable so that the two-segment GET route, which has no ObjectId slot, leaves it null
		/// rather than 0.
		/// </summary>
		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? ObjectId { get; set; }

		/// <summary>
		/// Non-nullable, so a POST body that omits From or Until leaves DateTime's default value
		/// rather than null.
		/// </summary>
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "date")]
		public DateTime From { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "date")]
		public DateTime Until { get; set; }
	}

	/// <summary>
	/// The bare GET and POST routes leave TouroperatorCode null unless the body or query supplies
	/// it, and the second GET route fills it from the path.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Gets all the Gets the active actions")]
	[Route("/GetRateplans", "GET")]
	[Route("/GetRateplans/{TouroperatorCode}", "GET")]
	[Route("/GetRateplans", "POST")]
	public class GetRateplans : IReturn<GetRateplansResponse>
	{
		[DataMember]
		public string TouroperatorCode { get; set; }
	}

	/// <summary>
	/// No route embeds either identifier, so both travel in the POST body. Both are optional in
	/// type, so a request may carry either one, both or neither.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Get the paymentDetails for a reservation")]
	[Route("/GetReservationPaymentDetails", "POST")]
	public class GetReservationPaymentDetails : IReturn<GetReservationPaymentDetailsResponse>
	{
		[DataMember]
		public int? ReservationNumber { get; set; }

		[DataMember]
		public string ExternalReservationNumber { get; set; }
	}

	/// <summary>
	/// Shares GetReservationDetailsResponse with GetReservationDetailsAuth, and this variant
	/// carries resCheck alongside resGuid.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Gets an prospect for a reservation")]
	[Route("/GetReservationDetails", "POST")]
	public class GetReservationDetails : IReturn<GetReservationDetailsResponse>
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string resGuid { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string resCheck { get; set; }
	}

	/// <summary>
	/// Same response type as GetReservationDetails, but it takes only resGuid, with no resCheck.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetReservationDetailsAuth", "POST")]
	public class GetReservationDetailsAuth : IReturn<GetReservationDetailsResponse>
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string resGuid { get; set; }
	}

	/// <summary>
	/// The only routed request without [Authenticate]. IReturnVoid means no response body is
	/// declared, and all three values must appear as path segments because there is a single route.
	/// </summary>
	[DataContract]
	[Api("")]
	[Route("/VerifyUser/{GarrofenUser}/{VerificationId}/{RedirectTo}", "GET")]
	public class VerifyUser : IReturnVoid
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string VerificationId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string GarrofenUser { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string RedirectTo { get; set; }
	}

	/// <summary>
	/// Each GET template adds one path segment to the previous one. The Costs variants place the
	/// cost list after whichever guest counts are given. Members that no template names, such as
	/// Youths, Accommodations, ExtraCosts and CouponCode, can only arrive through the POST body or
	/// the query string.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Gets an prospect for a reservation")]
	[Route("/GetReservationProspect", "POST")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Childs}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Childs}/{Babies}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Childs}/{Babies}/{Pets}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Childs}/{Babies}/{Pets}/{Seniors}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Costs}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Childs}/{Costs}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Childs}/{Babies}/{Costs}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Childs}/{Babies}/{Pets}/{Costs}/", "GET")]
	[Route("/GetReservationProspect/{Arrival}/{Departure}/{ObjectId}/{LanguageId}/{Adults}/{Childs}/{Babies}/{Pets}/{Seniors}/{Costs}/", "GET")]
	public class GetReservationProspect : IReturn<GetReservationProspectResponse>
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "date")]
		public DateTime Arrival { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "date")]
		public DateTime Departure { get; set; }

		/// <summary>
		/// LanguageId, ObjectId and GroupId are non-nullable, so an omitted value arrives as 0. The
		/// nullable guest counts further down stay null instead.
		/// </summary>
		[DataMember]
		[ApiMember(DataType = "integer")]
		public int LanguageId { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int ObjectId { get; set; }

		/// <summary>
		/// Per-unit breakdown of the booking, where each entry has its own object or group, person
		/// and pet counts, and arrangement.
		/// </summary>
		[DataMember]
		public Accomodation[] Accommodations { get; set; }

		[DataMember]
		[ApiMember(IsRequired = false)]
		public string TouroperatorName { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int GroupId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "integer")]
		public int Adults { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? Childs { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? Babies { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? Youths { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? Seniors { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? Pets { get; set; }

		[DataMember]
		[ApiMember(Description = "Comma seperated list of costs and amount like id,amount,id,amount example: 1,1,5,1,12,1")]
		public string Costs { get; set; }

		/// <summary>
		/// Uses triples rather than the pairs in Costs. In the example, 1,1,2525 reads as cost 1,
		/// amount 1, price 2525 cents, which is 25.25 in the currency unit.
		/// </summary>
		[DataMember]
		[ApiMember(Description = "Comma seperated list of costs amount and price in cents like id,amount,price,id,amount,price example: 1,1,2525,1,12,10000")]
		public string CostsWithPrice { get; set; }

		/// <summary>
		/// Structured alternative to the two strings above that adds an optional date range and
		/// price to each cost.
		/// </summary>
		[DataMember]
		[ApiMember]
		public ExtraCostSpecification[] ExtraCosts { get; set; }

		[DataMember]
		[ApiMember]
		public string CouponCode { get; set; }

		/// <summary>
		/// A single ArrangementId and the ArrangementIds array can both be sent, because nothing in
		/// the type ties them together.
		/// </summary>
		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? ArrangementId { get; set; }

		[DataMember]
		[ApiMember]
		public int[] ArrangementIds { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? RateplanId { get; set; }

		/// <summary>
		/// Non-nullable, so it is 0 when omitted.
		/// </summary>
		[DataMember]
		[ApiMember]
		public int PreferenceAccommodation { get; set; }

		/// <summary>
		/// Defaults to false when the field is absent.
		/// </summary>
		[DataMember]
		[ApiMember]
		public bool BookingForOther { get; set; }
	}

	/// <summary>
	/// Element type of GetReservationProspect.Accommodations. ObjectId and GroupId are nullable, so
	/// an entry may name either one, while the person and pet counts default to 0.
	/// </summary>
	[DataContract]
	public class Accomodation
	{
		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? ObjectId { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? GroupId { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int NumberOfPersons { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int NumberOfPets { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int? ArrangementId { get; set; }
	}

	/// <summary>
	/// Element type of GetReservationProspect.ExtraCosts, with one entry per cost line.
	/// </summary>
	[DataContract]
	public class ExtraCostSpecification
	{
		/// <summary>
		/// From and Until are nullable, so an entry can omit its date range entirely.
		/// </summary>
		[DataMember]
		[ApiMember(DataType = "date")]
		public DateTime? From { get; set; }

		[DataMember]
		[ApiMember(DataType = "date")]
		public DateTime? Until { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int CostId { get; set; }

		[DataMember]
		[ApiMember(DataType = "integer")]
		public int Amount { get; set; }

		/// <summary>
		/// Nullable, so an explicit 0 stays distinct from a price that was never supplied.
		/// </summary>
		[DataMember]
		[ApiMember(DataType = "int")]
		public int? PriceInCents { get; set; }
	}

	/// <summary>
	/// This and the next two PlatformKey requests carry nothing else, and the key is null when
	/// omitted.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetLastReservationChangeDateAuth", "POST")]
	public class GetLastReservationChangeDateAuth : IReturn<GetLastReservationChangeDateAuthResponse>
	{
		[DataMember]
		[ApiMember(DataType = "string")]
		public string PlatformKey { get; set; }
	}

	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetReservationsAuth", "POST")]
	public class GetReservationsAuth : IReturn<GetReservationsResponse>
	{
		[DataMember]
		[ApiMember(DataType = "string")]
		public string PlatformKey { get; set; }
	}

	/// <summary>
	/// Returns a bare List of Garrofen.Dto.ObjectDetails rather than a wrapper response object.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetOwnerObjectsAuth", "POST")]
	public class GetOwnerObjectsAuth : IReturn<List<Garrofen.Dto.ObjectDetails>>
	{
		[DataMember]
		[ApiMember(DataType = "string")]
		public string PlatformKey { get; set; }
	}

	/// <summary>
	/// ObjectID and Year are non-nullable ints, so a body that omits them sends 0.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetOwnerBookedPeriodsAuth", "POST")]
	public class GetOwnerBookedPeriodsAuth : IReturn<GetBookedPeriodsResponse>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int ObjectID { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int Year { get; set; }
	}

	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetOwnerDashboardBookingsAuth", "POST")]
	public class GetOwnerDashboardBookingsAuth : IReturn<Garrofen.Dto.GetOwnerDashboardBookingsResponse>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int ObjectID { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int Year { get; set; }
	}

	/// <summary>
	/// Returns only a bool and carries the blocked period as Arrival and Departure.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/AddOwnerBlockAccommodation", "POST")]
	public class AddOwnerBlockAccommodation : IReturn<bool>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int ObjectID { get; set; }

		[DataMember]
		[ApiMember(DataType = "datetime")]
		public DateTime Arrival { get; set; }

		[DataMember]
		[ApiMember(DataType = "datetime")]
		public DateTime Departure { get; set; }

		/// <summary>
		/// Although the metadata labels it datetime, Reason is a string property and is serialized
		/// as one.
		/// </summary>
		[DataMember]
		[ApiMember(DataType = "datetime")]
		public string Reason { get; set; }
	}

	/// <summary>
	/// Returns the same response type as GetOwnerDashboardBookingsAuth and repeats its ObjectID and
	/// Year, with ReservationId naming the booking acted on. Acceptdate and Declinedate are both
	/// nullable, and the type does not stop a caller from sending both or neither.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/AcceptDeclineOwnerBookingAuth", "POST")]
	public class AcceptDeclineOwnerBookingAuth : IReturn<Garrofen.Dto.GetOwnerDashboardBookingsResponse>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int ObjectID { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int Year { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int ReservationId { get; set; }

		[DataMember]
		[ApiMember(DataType = "datetime")]
		public DateTime? Acceptdate { get; set; }

		[DataMember]
		[ApiMember(DataType = "datetime")]
		public DateTime? Declinedate { get; set; }

		[DataMember]
		[ApiMember(DataType = "string")]
		public string DeclineReason { get; set; }
	}

	/// <summary>
	/// SelectGroup defaults to false, and AlsoSelectGroups is null when omitted, so readers of it
	/// must allow for null as well as an empty array.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetOwnerDashboardOccupancyAuth", "POST")]
	public class GetOwnerDashboardOccupancyAuth : IReturn<Garrofen.Dto.GetOwnerDashboardOccupancyResponse>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int ObjectID { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int Year { get; set; }

		[DataMember]
		[ApiMember]
		public bool SelectGroup { get; set; }

		[DataMember]
		[ApiMember]
		public int[] AlsoSelectGroups { get; set; }
	}

	/// <summary>
	/// Takes AlsoSelectGroups like the occupancy request, but has no SelectGroup flag.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetOwnerDashboardRevenueAuth", "POST")]
	public class GetOwnerDashboardRevenueAuth : IReturn<Garrofen.Dto.GetOwnerDashboardRevenueResponse>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int ObjectID { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int Year { get; set; }

		[DataMember]
		[ApiMember]
		public int[] AlsoSelectGroups { get; set; }
	}

	/// <summary>
	/// Page and Count are non-nullable, so both are 0 when omitted. GetOwnerAttachmentsAuth uses
	/// the same paging shape.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetOwnerInvoicesAuth", "POST")]
	public class GetOwnerInvoicesAuth : IReturn<Garrofen.Dto.GetOwnerInvoicesResponse>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int Page { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int Count { get; set; }
	}

	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/GetOwnerAttachmentsAuth", "POST")]
	public class GetOwnerAttachmentsAuth : IReturn<Garrofen.Dto.GetOwnerAttachmentsResponse>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int Page { get; set; }

		[DataMember]
		[ApiMember(DataType = "int")]
		public int Count { get; set; }
	}

	/// <summary>
	/// AttachmentId is a string, whereas OpenOwnerDocumentAuth identifies its document by an int,
	/// and both declare a string response.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/OpenOwnerAttachmentsAuth", "POST")]
	public class OpenOwnerAttachmentsAuth : IReturn<string>
	{
		[DataMember]
		[ApiMember(DataType = "string")]
		public string AttachmentId { get; set; }
	}

	[DataContract]
	[Authenticate]
	[Api("")]
	[Route("/OpenOwnerDocumentAuth", "POST")]
	public class OpenOwnerDocumentAuth : IReturn<string>
	{
		[DataMember]
		[ApiMember(DataType = "int")]
		public int DocumentId { get; set; }
	}

	[DataContract]
	[Authenticate]
	[Api("Get review questions")]
	[Route("/GetReviewQuestions", "POST")]
	public class GetReviewQuestions : IReturn<GetReviewQuestionsResponse>
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "int")]
		public int Id { get; set; }
	}

	/// <summary>
	/// Has no members, so the request carries no data of its own and only its route, verb and
	/// session reach the service. It is reachable by both GET and POST.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Authenticate a guest")]
	[Route("/AuthenticateGuest", "POST")]
	[Route("/AuthenticateGuest", "GET")]
	public class AuthenticateGuest : IReturn<bool>
	{
	}

	/// <summary>
	/// Every filter is nullable and marked not required, so any combination may be sent. Skip and
	/// Take page through the results when present.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Get review results")]
	[Route("/GetReviewResults", "POST")]
	public class GetReviewResults : IReturn<GetReviewResultsResponse>
	{
		[DataMember]
		[ApiMember(IsRequired = false, DataType = "int")]
		public int? AccommodationId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = false, DataType = "int")]
		public int? ReviewId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = false, DataType = "int")]
		public int? LanguageId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = false, DataType = "int")]
		public int? Skip { get; set; }

		[DataMember]
		[ApiMember(IsRequired = false, DataType = "int")]
		public int? Take { get; set; }
	}

	/// <summary>
	/// All members are marked required in the metadata. ResultValues holds one ResultValue answer
	/// per question.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Submit a new Review results")]
	[Route("/SubmitReview", "POST")]
	public class SubmitReview : IReturn<SubmitReviewResponse>
	{
		[DataMember]
		[ApiMember(IsRequired = true, DataType = "int")]
		public int AccommodationId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "int")]
		public int ReviewId { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "int")]
		public int ReservationNumber { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string Name { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string City { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string Title { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "string")]
		public string Description { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true, DataType = "ResultValue[]")]
		public List<ResultValue> ResultValues { get; set; }
	}

	/// <summary>
	/// Pairs an Id with its answer, which is kept as a free-form string whatever kind of question
	/// it answers.
	/// </summary>
	[DataContract]
	public class ResultValue
	{
		[DataMember]
		public int Id { get; set; }

		[DataMember]
		public string Result { get; set; }
	}

	/// <summary>
	/// ObjectID is nullable and is the only filter, so a request without it sends null.
	/// </summary>
	[DataContract]
	[Authenticate]
	[Api("Get reviews ")]
	[Route("/GetReviews", "POST")]
	public class GetReviews : IReturn<GetReviewsResponse>
	{
		[DataMember]
		public int? ObjectID { get; set; }
	}
}
