/*
 * Defines the data contracts for an accommodation object and for an owner's dashboard.
 * ObjectDetails gathers an object's address, price range, rating and flags with lists of
 * ObjectText, ObjectImages, ObjectFeatures, ObjectRoom and SleepPlace, and ObjectRoom nests its
 * own RoomFeature and SleepPlace lists. The owner response types wrap lists of occupancy, revenue,
 * bookings, invoices or attachments, several of them with ReservationGroup choices. Every
 * constructor here only creates empty lists, so instances made with new start with empty
 * collections rather than null ones.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Data.Models;
using Garrofen.Shared;

namespace Garrofen.Dto
{
    /// <summary>
    /// A sleeping place and the guest age groups it suits. Each SuitedFor flag is independent, so
    /// one place can suit several groups, and Number may be absent.
    /// </summary>
    [DataContract]
    public class SleepPlace
    {
        [DataMember]
        public int? Number { get; set; }

        [DataMember]
        public bool SuitedForAdults { get; set; }

        [DataMember]
        public bool SuitedForSenior { get; set; }

        [DataMember]
        public bool SuitedForChild { get; set; }

        [DataMember]
        public bool SuitedForYouth { get; set; }

        [DataMember]
        public bool SuitedForBaby { get; set; }
    }

    [DataContract]
    public class ObjectDetails
    {
        /// <summary>
        /// Starts every collection as an empty list, so code that builds an ObjectDetails with new
        /// can add to or enumerate them without a null check. A setter can still replace a list
        /// with null.
        /// </summary>
        public ObjectDetails()
        {
            Texts = new List<ObjectText>();
            Images = new List<ObjectImages>();
            Features = new List<ObjectFeatures>();
            SleepPlaces = new List<SleepPlace>();
            Rooms = new List<ObjectRoom>();
        }
        [DataMember]
        public int Id { get; set; }

        [DataMember]
        public int? GroupId { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Location { get; set; }

        [DataMember]
        public string ExternalId { get; set; }

        /// <summary>
        /// Arrival and departure times are nullable and may be absent.
        /// </summary>
        [DataMember]
        public DateTime? ArrivalTime { get; set; }

        [DataMember]
        public DateTime? DepartureTime { get; set; }

        [DataMember]
        public int? ReviewId { get; set; }


        [DataMember]
        public string Address { get; set; }

        [DataMember]
        public string City { get; set; }

        [DataMember]
        public int? CountryId { get; set; }

        /// <summary>
        /// NumberOfPetsAllowed and PetsAllowed are separate members, and nothing here ties the
        /// count to the flag.
        /// </summary>
        [DataMember]
        public int NumberOfPetsAllowed { get; set; }

        [DataMember]
        public bool PetsAllowed { get; set; }

        [DataMember]
        public string PostalCode { get; set; }

        [DataMember]
        public string GeoCode { get; set; }

        /// <summary>
        /// A nullable bool, so it can also be unset as well as true or false.
        /// </summary>
        [DataMember]
        public bool? PricePerPerson { get; set; }

        [DataMember]
        public int MinGuestCount { get; set; }

        [DataMember]
        public int NumberOfBeds { get; set; }

        /// <summary>
        /// MinPrice and MaxPrice may each be absent, and no ordering between them is enforced here.
        /// </summary>
        [DataMember]
        public decimal? MinPrice { get; set; }

        [DataMember]
        public decimal? MaxPrice { get; set; }

        [DataMember]
        public string OnlineUrl { get; set; }
        

        [DataMember]
        public List<ObjectText> Texts { get; set; }
        
        [DataMember]
        public List<ObjectImages> Images { get; set; }
        
        [DataMember]
        public List<ObjectFeatures> Features { get; set; }
        
        [DataMember]
        public List<ObjectRoom> Rooms { get; set; }
        
        /// <summary>
        /// These are object-level sleep places; each ObjectRoom carries its own SleepPlaces list
        /// too.
        /// </summary>
        [DataMember]
        public List<SleepPlace> SleepPlaces { get; set; }


        [DataMember]
        public bool RevenueFromPool { get; set; }

        [DataMember]
        public double? AverageRating { get; set; }

        /// <summary>
        /// The internal setter lets code outside this assembly read NumberOfReviews but not assign
        /// it.
        /// </summary>
        [DataMember]
        public int NumberOfReviews { get; internal set; }

        [DataMember]
        public string ParkApiKey { get; set; }

        [DataMember]
        public int? ParkID { get; set; }

        [DataMember]
        public bool OmzetEigenaarTonen { get; set; }

        [DataMember]
        public bool AfrekenenUitPoule { get; set; }

        /// <summary>
        /// Has an internal setter like NumberOfReviews, and is also nullable.
        /// </summary>
        [DataMember]
        public int? BabyCountWithoutBed { get; internal set; }

        [DataMember]
        public int RecommendedSortOrder { get; internal set; }
    }

    /// <summary>
    /// One feature value for an object. F and V are members of their own beside FeatureId and
    /// Value, and all four are serialized.
    /// </summary>
    [DataContract]
    public class ObjectFeatures
    {
        [DataMember]
        public int? ObjectId { get; set; }

        [DataMember]
        public int? FeatureId { get; set; }

        [DataMember]
        public string Value { get; set; }

        [DataMember]
        public int? F { get; set; }

        [DataMember]
        public string V { get; set; }
    }

    [DataContract]
    public class ObjectRoom
    {
        /// <summary>
        /// Starts both lists empty, so a room built with new can take features and sleep places at
        /// once.
        /// </summary>
        public ObjectRoom()
        {
            AccommodationRoomFeature = new List<RoomFeature>();
            SleepPlaces = new List<SleepPlace>();
        }

        [DataMember]
        public int? ObjectId { get; set; }

        [DataMember]
        public AccommodationRoomType RoomType { get; set; }


        /// <summary>
        /// The list properties are virtual, so a subclass can override them.
        /// </summary>
        [DataMember]
        public virtual List<RoomFeature> AccommodationRoomFeature { get; set; }

        [DataMember]
        public virtual List<SleepPlace> SleepPlaces { get; set; }
    }

    /// <summary>
    /// One feature value for a room, with a required FeatureId and an optional ObjectId.
    /// </summary>
    public class RoomFeature
    {
        [DataMember]        
        public int? ObjectId { get; set; }

        [DataMember]
        public int FeatureId { get; set; }

        [DataMember]
        public string Value { get; set; }
    }

    /// <summary>
    /// One object image with its name, description and image strings in several variants. The sized
    /// and webp variants and UrlPart have internal setters, so outside code cannot assign them
    /// through the property.
    /// </summary>
    [DataContract]
    public class ObjectImages
    {
        [DataMember]
        public int Id { get; set; }

        [DataMember]
        public int? ObjectId { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public string ImageLarge { get; set; }

        [DataMember]
        public string ImageMedium { get; set; }

        [DataMember]
        public string ImageSmall { get; set; }

        [DataMember]
        public string Image1400 { get; internal set; }

        [DataMember]
        public string Image800 { get; internal set; }

        [DataMember]
        public string Image400 { get; internal set; }

        [DataMember]
        public string Image200 { get; internal set; }

        [DataMember]
        public string ImageWebp2000 { get; internal set; }

        [DataMember]
        public string ImageWebp1400 { get; internal set; }

        [DataMember]
        public string ImageWebp800 { get; internal set; }

        [DataMember]
        public string ImageWebp400 { get; internal set; }

        [DataMember]
        public string ImageWebp200 { get; internal set; }

        [DataMember]
        public string UrlPart { get; internal set; }
    }

    /// <summary>
    /// Texts for one object in the language given by LanguageId, including three numbered title and
    /// extra description members.
    /// </summary>
    [DataContract]
    public class ObjectText
    {
        [DataMember]
        public int LanguageId { get; set; }

        [DataMember]
        public int? ObjectId { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public string USPs { get; set; }

        [DataMember]
        public string PriceInfo { get; set; }

        [DataMember]
        public string ShortDescription { get; set; }

        [DataMember]
        public string ExtraDescription1 { get; set; }

        [DataMember]
        public string Title1 { get; set; }

        [DataMember]
        public string ExtraDescription2 { get; set; }

        [DataMember]
        public string Title2 { get; set; }

        [DataMember]
        public string ExtraDescription3 { get; set; }

        [DataMember]
        public string Title3 { get; set; }

        /// <summary>
        /// The SEO and social media texts have internal setters, so callers outside this assembly
        /// only read them.
        /// </summary>
        [DataMember]
        public string SeoTitle { get; internal set; }

        [DataMember]
        public string MetaDescription { get; internal set; }

        [DataMember]
        public string MetaKeywords { get; internal set; }

        [DataMember]
        public string SocialMediaDescription { get; internal set; }

        [DataMember]
        public string SocialMediaTitle { get; internal set; }

    }

    /// <summary>
    /// One extra cost on an owner booking: an amount and a Cost string.
    /// </summary>
    [DataContract]
    public class OwnerExtraCost
    {
        [DataMember]
        public decimal Amount { get; set; }

        [DataMember]
        public string Cost { get; set; }
    }

    /// <summary>
    /// Occupancy data for an owner dashboard. Occupancy starts empty, while CanAlsoSelectGroups is
    /// an array with no initializer and stays null until set.
    /// </summary>
    [DataContract]
    public class GetOwnerDashboardOccupancyResponse
    {
        public GetOwnerDashboardOccupancyResponse()
        {
            Occupancy = new List<OwnerOccupancy>();
        }

        [DataMember]
        public List<OwnerOccupancy> Occupancy { get; set; }
        [DataMember]
        public decimal PercentageOwnUsage { get; set; }

        [DataMember]
        public ReservationGroup[] CanAlsoSelectGroups { get; set; }

        [DataMember]
        public int NumberOfObjects { get; set; }
    }

    /// <summary>
    /// Revenue data for an owner dashboard. ShowRevenue is a separate flag, so a response can hold
    /// Revenue entries while ShowRevenue is false.
    /// </summary>
    [DataContract]
    public class GetOwnerDashboardRevenueResponse
    {
        public GetOwnerDashboardRevenueResponse()
        {
            Revenue = new List<OwnerRevenue>();
        }
        [DataMember]
        public bool ShowRevenue { get; set; }
        
        [DataMember]
        public int NumberOfObjects { get; set; }

        [DataMember]
        public List<OwnerRevenue> Revenue { get; set; }

        [DataMember]
        public ReservationGroup[] CanAlsoSelectGroups { get; set; }
    }

    /// <summary>
    /// An id and name pair offered through CanAlsoSelectGroups on the dashboard responses and on
    /// OwnerOccupancy.
    /// </summary>
    [DataContract]
    public class ReservationGroup
    {
        [DataMember]
        public int ID { get; set; }

        [DataMember]
        public string Name { get; set; }
    }

    /// <summary>
    /// Bookings starts empty, and ShowBookings is carried beside it.
    /// </summary>
    [DataContract]
    public class GetOwnerDashboardBookingsResponse
    {
        public GetOwnerDashboardBookingsResponse()
        {
            Bookings = new List<OwnerReservationInfo>();
        }
        [DataMember]
        public List<OwnerReservationInfo> Bookings { get; set; }
        [DataMember]
        public bool ShowBookings { get; set; }
    }

    /// <summary>
    /// Occupancy of one OwnerOccupancyType with its percentage. BookedPeriods and
    /// CanAlsoSelectGroups have no initializer and are null until assigned.
    /// </summary>
    [DataContract]
    public class OwnerOccupancy
    {
        [DataMember]
        public OwnerOccupancyType OwnerOccupancyType { get; set; }
        [DataMember]
        public decimal Percentage { get; set; }
        [DataMember]
        public List<BookedPeriod> BookedPeriods { get; set; }

        [DataMember]
        public ReservationGroup[] CanAlsoSelectGroups { get; set; }
    }

    /// <summary>
    /// Revenue for one month, held as an int, with an amount and a percentage.
    /// </summary>
    [DataContract]
    public class OwnerRevenue
    {
        [DataMember]
        public int Month { get; set; }
        [DataMember]
        public decimal Revenue { get; set; }
        [DataMember]
        public decimal Percentage { get; set; }
    }

    /// <summary>
    /// One reservation as shown to an owner, with Costs starting empty. ResGuid is a string here,
    /// whereas Invoice.ResGuid is a Guid, so matching the two needs a conversion.
    /// </summary>
    [DataContract]
    public class OwnerReservationInfo
    {
        public OwnerReservationInfo()
        {
            Costs = new List<OwnerExtraCost>();
        }
        [DataMember]
        public List<OwnerExtraCost> Costs { get; set; }
        [DataMember]
        public DateTime Arrival { get; set; }
        [DataMember]
        public DateTime Departure { get; set; }
        [DataMember]
        public int Month { get; set; }
        [DataMember]
        public int Persons { get; set; }
        [DataMember]
        public int Id { get; set; }
        [DataMember]
        public decimal Rent { get; set; }
        [DataMember]
        public string Guest { get; set; }
        [DataMember]
        public string Accommodation { get; set; }
        [DataMember]
        public bool EigenBoeking { get; set; }
        [DataMember]
        public bool IsCancelled { get; set; }
        /// <summary>
        /// This type name is resolved through the enclosing Garrofen namespaces.
        /// </summary>
        [DataMember]
        public Business.Interfaces.Models.Reports.ReserveringPlaceholder ReservationInfo { get; set; }
        [DataMember]
        public string ResGuid { get; set; }
        [DataMember]
        public string Email { get; set; }
        [DataMember]
        public OwnerBookingState OwnerBookingState { get; set; }
    }

    /// <summary>
    /// Owner invoices with a Total count. Total is set on its own and is not derived from Invoices,
    /// which starts empty.
    /// </summary>
    [DataContract]
    public class GetOwnerInvoicesResponse
    {
        public GetOwnerInvoicesResponse()
        {
            Invoices = new List<Invoice>();
        }
        [DataMember]
        public int Total { get; set; }

        [DataMember]
        public List<Invoice> Invoices { get; set; }
    }

    /// <summary>
    /// Has the same shape as GetOwnerInvoicesResponse but holds Api.Services.Attachment items.
    /// </summary>
    [DataContract]
    public class GetOwnerAttachmentsResponse
    {
        public GetOwnerAttachmentsResponse()
        {
            Attachments = new List<Api.Services.Attachment>();
        }
        [DataMember]
        public int Total { get; set; }

        [DataMember]
        public List<Api.Services.Attachment> Attachments { get; set; }
    }
}
