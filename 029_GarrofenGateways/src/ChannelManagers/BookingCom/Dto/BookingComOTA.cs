/*
 * Maps hotel channel XML messages onto plain classes for System.Xml.Serialization. These cover OTA
 * request and response envelopes for availability, rate amounts and reservation notifications,
 * plus a lowercase promotion request and its reply. Every value is held as a string, so callers
 * must format dates, amounts and flags themselves, and the serializer never parses or checks them.
 * Request envelopes and several containers create their children in constructors, so a caller can
 * fill them at once; response classes stay empty until the serializer fills them from a reply.
 * Inside a parent, a nested type's tag comes from the parent's XmlElement name, not from the
 * nested type's own XmlRoot, which only applies when that type is the document root.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    /// <summary>
    /// The XmlRoot here gives no Namespace, so the root and its children are written in no
    /// namespace unless a default namespace is passed to the XmlSerializer.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "OTA_HotelAvailNotifRQ")]
    public class OTA_HotelAvailNotifRQ
    {
        /// <summary>
        /// Because the constructor creates AvailStatusMessages, a fresh request always serializes
        /// with that element present, even before any message is added, and callers can fill it
        /// without a null check.
        /// </summary>
        public OTA_HotelAvailNotifRQ()
        {
            AvailStatusMessages = new AvailStatusMessages();
        }
        [System.Xml.Serialization.XmlElement(ElementName = "AvailStatusMessages")]
        public AvailStatusMessages AvailStatusMessages { get; set; }
    }

    /// <summary>
    /// The Namespace on this root means XmlSerializer only accepts a reply whose root element is in
    /// the OTA namespace. Child elements declared without a namespace of their own inherit that
    /// namespace.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "OTA_HotelAvailNotifRS", Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelAvailNotifRS : IOtaResponse
    {
        /// <summary>
        /// An empty Success element deserializes to an empty string, while a missing one leaves
        /// null. A presence check therefore has to compare against null rather than test for
        /// emptiness.
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        /// <summary>
        /// Stays null when the reply has no Errors element, because this class has no constructor
        /// that pre-creates it.
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }
        /// <summary>
        /// The three root attributes are kept as raw text. A missing attribute leaves its property
        /// null.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "TimeStamp")]
        public string TimeStamp { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Target")]
        public string Target { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Version")]
        public string Version { get; set; }
    }

   

    /// <summary>
    /// Like the availability request, this root declares no Namespace and relies on the
    /// serializer's default namespace, if any.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "OTA_HotelRateAmountNotifRQ")]
    public class OTA_HotelRateAmountNotifRQ
    {
        /// <summary>
        /// Pre-creating RateAmountMessages, whose own constructor creates an empty list, lets
        /// callers write RateAmountMessages.RateAmountMessage.Add(...) on a new request without any
        /// allocation.
        /// </summary>
        public OTA_HotelRateAmountNotifRQ()
        {
            RateAmountMessages = new RateAmountMessages();
        }
        [System.Xml.Serialization.XmlElement(ElementName = "RateAmountMessages")]
        public RateAmountMessages RateAmountMessages { get; set; }
    }

    /* Promotion */
    [System.Xml.Serialization.XmlRoot(ElementName = "last_minute")]
    public class Last_minute
    {
        /// <summary>
        /// Both attributes are omitted when null. An empty Last_minute object still produces a bare
        /// last_minute element if it is assigned to a Promotion.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "unit")]
        public string Unit { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "value")]
        public string Value { get; set; }
    }

    /// <summary>
    /// Start and end are separate strings, and nothing here checks that start comes before end or
    /// that either is a valid date.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "book_time")]
    public class Book_time
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "start")]
        public string Start { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "end")]
        public string End { get; set; }
    }

    /// <summary>
    /// Active_weekday is a single string, unlike the excluded and additional date lists. At most
    /// one active_weekday child is therefore written, and it carries whatever text the caller
    /// assigns.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "active_weekdays")]
    public class Active_weekdays
    {
        [System.Xml.Serialization.XmlElement(ElementName = "active_weekday")]
        public string Active_weekday { get; set; }
    }

    /// <summary>
    /// A List marked with XmlElement, and not XmlArray, is flattened: each entry becomes its own
    /// excluded_date element directly under excluded_dates. For example, two strings give two
    /// sibling excluded_date children. A null or empty list writes none.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "excluded_dates")]
    public class Excluded_dates
    {
        [System.Xml.Serialization.XmlElement(ElementName = "excluded_date")]
        public List<string> Excluded_date { get; set; }
    }

    /// <summary>
    /// Combines the start and end range attributes with optional weekday and exclusion children.
    /// Any child left null is simply left out of the output.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "stay_date")]
    public class Stay_date
    {
        [System.Xml.Serialization.XmlElement(ElementName = "active_weekdays")]
        public Active_weekdays Active_weekdays { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "excluded_dates")]
        public Excluded_dates Excluded_dates { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "start")]
        public string Start { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "end")]
        public string End { get; set; }
    }

    /// <summary>
    /// Flattened the same way as Excluded_dates: one additional_date element per list entry, and
    /// nothing for a null or empty list.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "additional_dates")]
    public class Additional_dates
    {
        [System.Xml.Serialization.XmlElement(ElementName = "additional_date")]
        public List<string> Additional_date { get; set; }
    }

    /// <summary>
    /// Only an id attribute is mapped. Any other content on a room element is ignored when reading.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "room")]
    public class Room
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "id")]
        public string Id { get; set; }
    }

    /// <summary>
    /// Each Room in the list becomes a repeated room element inside rooms, in list order.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "rooms")]
    public class Rooms
    {
        [System.Xml.Serialization.XmlElement(ElementName = "room")]
        public List<Room> Room { get; set; }
    }

    /// <summary>
    /// Only the id attribute of a parent_rate element is mapped.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "parent_rate")]
    public class Parent_rate
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "id")]
        public string Id { get; set; }
    }

    /// <summary>
    /// Flattened list: one parent_rate element per entry, directly under parent_rates.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "parent_rates")]
    public class Parent_rates
    {
        [System.Xml.Serialization.XmlElement(ElementName = "parent_rate")]
        public List<Parent_rate> Parent_rate { get; set; }
    }

    /// <summary>
    /// The value attribute is free text. No numeric range or percentage format is enforced here.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "discount")]
    public class Discount
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "value")]
        public string Value { get; set; }
    }
    /// <summary>
    /// Same shape as Discount: a single value attribute kept as a string.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "early_booker")]
    public class Early_booker
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "value")]
        public string Value { get; set; }
    }

    /// <summary>
    /// Gathers the optional promotion blocks. Every reference left null is omitted, so only the
    /// parts the caller sets appear in the output. Flags such as non_refundable and no_cc_promotion
    /// are strings, so the exact literal written is whatever the caller assigns.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "promotion")]
    public class Promotion
    {
        [System.Xml.Serialization.XmlElement(ElementName = "early_booker")]
        public Early_booker Early_booker { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "last_minute")]
        public Last_minute Last_minute { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "book_time")]
        public Book_time Book_time { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "stay_date")]
        public Stay_date Stay_date { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "additional_dates")]
        public Additional_dates Additional_dates { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "rooms")]
        public Rooms Rooms { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "parent_rates")]
        public Parent_rates Parent_rates { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "discount")]
        public Discount Discount { get; set; }
        /// <summary>
        /// Name, id and type are attributes on the promotion element itself, not child elements.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "name")]
        public string Name { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "id")]
        public string Id { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "type")]
        public string Type { get; set; }
        /// <summary>
        /// Target_channel and the flag attributes after it are written only when non-null.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "target_channel")]
        public string Target_channel { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "min_stay_through")]
        public string Min_stay_through { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "non_refundable")]
        public string Non_refundable { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "no_cc_promotion")]
        public string No_cc_promotion { get; set; }
    }

    /// <summary>
    /// The lowercase request root has no namespace. It holds one hotel_id and a single Promotion,
    /// because the property is not a list, so one request carries at most one promotion.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "request")]
    public class Request
    {
        [System.Xml.Serialization.XmlElement(ElementName = "hotel_id")]
        public string Hotel_id { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "promotion")]
        public Promotion Promotion { get; set; }
    }

    /// <summary>
    /// The reply root maps an id element and a fault element. Whichever is absent from the reply
    /// stays null, so callers can tell the two outcomes apart by checking which property is set.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "promotions")]
    public class Promotions
    {
        [System.Xml.Serialization.XmlElement(ElementName = "id")]
        public string Id { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "fault")]
        public Fault Fault { get; set; }
    }

    /// <summary>
    /// The code and message arrive as the attributes code and string, both kept as raw text.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "fault")]
    public class Fault
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "code")]
        public string Code { get; set; }
        /// <summary>
        /// The C# property is named String but maps to the XML attribute named "string".
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "string")]
        public string String { get; set; }
    }

    /// <summary>
    /// Same layout as the availability reply, with an added Warnings element. It is read only when
    /// the root is in the OTA namespace.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "OTA_HotelRateAmountNotifRS", Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRateAmountNotifRS : IOtaResponse
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        /// <summary>
        /// Stays null when the reply has no Warnings element. A successful reply can still carry
        /// warnings alongside Success.
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "Warnings")]
        public Warnings Warnings { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "TimeStamp")]
        public string TimeStamp { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Target")]
        public string Target { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Version")]
        public string Version { get; set; }
    }

    /// <summary>
    /// Unlike the availability and rate requests, this root declares the OTA namespace and has no
    /// constructor. HotelResModifies stays null until it is assigned or deserialized.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "OTA_HotelResModifyNotifRQ", Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResModifyNotifRQ
    {
        [System.Xml.Serialization.XmlElement(ElementName = "HotelResModifies")]
        public HotelResModifies HotelResModifies { get; set; }
        /// <summary>
        /// TimeStamp is written as an attribute on the root, in whatever format the caller
        /// supplies.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "TimeStamp")]
        public string TimeStamp { get; set; }
    }

    /// <summary>
    /// The reply can echo a HotelResModifies block next to Success or Errors. Each one is null when
    /// its element is absent.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "OTA_HotelResModifyNotifRS", Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResModifyNotifRS : IOtaResponse
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "HotelResModifies")]
        public HotelResModifies HotelResModifies { get; set; }
    }

    /// <summary>
    /// Declares the OTA namespace and also pre-creates its reservation container, so it combines
    /// both behaviours of the other requests.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "OTA_HotelResNotifRQ", Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResNotifRQ
    {
        /// <summary>
        /// A new instance always serializes a HotelReservations element, even when no reservation
        /// has been added.
        /// </summary>
        public OTA_HotelResNotifRQ()
        {
            HotelReservations = new HotelReservations();
        }
        [System.Xml.Serialization.XmlElement(ElementName = "HotelReservations")]
        public HotelReservations HotelReservations { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "TimeStamp")]
        public string TimeStamp { get; set; }
    }

    /// <summary>
    /// Reply to the reservation notification. HotelReservations is filled only if the reply
    /// includes that element.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "OTA_HotelResNotifRS", Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResNotifRS : IOtaResponse
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "HotelReservations")]
        public HotelReservations HotelReservations { get; set; }
    }

    /// <summary>
    /// Card details are attributes on PaymentCard; CardHolderName is its only child element.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "PaymentCard")]
    public class PaymentCard
    {
        [System.Xml.Serialization.XmlElement(ElementName = "CardHolderName")]
        public string CardHolderName { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "CardCode")]
        public string CardCode { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "CardNumber")]
        public string CardNumber { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "SeriesCode")]
        public string SeriesCode { get; set; }
        /// <summary>
        /// ExpireDate and EffectiveDate are strings, so any date format is passed through
        /// unchanged.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "ExpireDate")]
        public string ExpireDate { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "EffectiveDate")]
        public string EffectiveDate { get; set; }
        /// <summary>
        /// CurrentBalance and DecimalPlaces are separate strings, and nothing here combines them
        /// into a number.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "CurrentBalance")]
        public string CurrentBalance { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
    }

    /// <summary>
    /// Given name and surname are child elements, so each is read from element text rather than
    /// from an attribute.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "PersonName")]
    public class PersonName
    {
        [System.Xml.Serialization.XmlElement(ElementName = "GivenName")]
        public string GivenName { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Surname")]
        public string Surname { get; set; }
    }

    /// <summary>
    /// Total and Base are optional children. NumberOfUnits is an attribute on Price and stays a
    /// string.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "Price")]
    public class Price
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Total")]
        public Total Total { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Base")]
        public Base Base { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "NumberOfUnits")]
        public string NumberOfUnits { get; set; }
    }

    /// <summary>
    /// Profile holds a single Customer. The Profiles → ProfileInfo → Profile chain has one item at
    /// each level, because none of these properties is a list.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "Profile")]
    public class Profile
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Customer")]
        public Customer Customer { get; set; }
    }

    /// <summary>
    /// If a reply carried several ProfileInfo elements, this single property has no list to hold
    /// them all.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ProfileInfo")]
    public class ProfileInfo
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Profile")]
        public Profile Profile { get; set; }
    }

    /// <summary>
    /// Used both in ResGlobalInfo and in ResGuest, so the same profile shape appears at both
    /// levels.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "Profiles")]
    public class Profiles
    {
        [System.Xml.Serialization.XmlElement(ElementName = "ProfileInfo")]
        public ProfileInfo ProfileInfo { get; set; }
    }

    /// <summary>
    /// The constructor creates BaseByGuestAmts but not Total, so Total is left out of the output
    /// unless a caller assigns it.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "Rate")]
    public class Rate
    {
        public Rate()
        {
            BaseByGuestAmts = new BaseByGuestAmts();
        }

        [System.Xml.Serialization.XmlElement(ElementName = "BaseByGuestAmts")]
        public BaseByGuestAmts BaseByGuestAmts { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Total")]
        public Total Total { get; set; }
        /// <summary>
        /// RateTimeUnit and UnitMultiplier are attributes on Rate, written only when non-null.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "RateTimeUnit")]
        public string RateTimeUnit { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "UnitMultiplier")]
        public string UnitMultiplier { get; set; }
    }

    /// <summary>
    /// Constructing a message builds a chain: new RateAmountMessage() creates Rates, and Rates
    /// creates an empty Rate list. A caller can then write msg.Rates.Rate.Add(new Rate()) straight
    /// away, and that Rate arrives with its BaseByGuestAmts already present.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RateAmountMessage")]
    public class RateAmountMessage
    {
        public RateAmountMessage()
        {
            StatusApplicationControl = new StatusApplicationControl();

            Rates = new Rates();
        }

        [System.Xml.Serialization.XmlElement(ElementName = "StatusApplicationControl")]
        public StatusApplicationControl StatusApplicationControl { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Rates")]
        public Rates Rates { get; set; }
        /// <summary>
        /// LocatorID is written as an attribute on each RateAmountMessage, not on the envelope.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "LocatorID")]
        public string LocatorID { get; set; }
    }

    [System.Xml.Serialization.XmlRoot(ElementName = "RateAmountMessages")]
    public class RateAmountMessages
    {
        /// <summary>
        /// The list starts empty. An envelope with no messages therefore serializes as an empty
        /// RateAmountMessages element.
        /// </summary>
        public RateAmountMessages()
        {
            RateAmountMessage = new List<RateAmountMessage>();
        }
        /// <summary>
        /// Flattened list: each message becomes a sibling RateAmountMessage element, in list order.
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "RateAmountMessage")]
        public List<RateAmountMessage> RateAmountMessage { get; set; }
    }

    /// <summary>
    /// Commission only wraps CommissionPayableAmount. An empty Commission still emits its element
    /// when assigned.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "Commission")]
    public class Commission
    {
        [System.Xml.Serialization.XmlElement(ElementName = "CommissionPayableAmount")]
        public CommissionPayableAmount CommissionPayableAmount { get; set; }
    }

    /// <summary>
    /// RatePlan maps only the Commission child. Other RatePlan content in a reply is ignored on
    /// read.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RatePlan")]
    public class RatePlan
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Commission")]
        public Commission Commission { get; set; }
    }

    /// <summary>
    /// Holds one RatePlan rather than a list. RoomStay's constructor creates RatePlans but leaves
    /// this property null, so a fresh stay writes an empty RatePlans element.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RatePlans")]
    public class RatePlans
    {
        [System.Xml.Serialization.XmlElement(ElementName = "RatePlan")]
        public RatePlan RatePlan { get; set; }
    }

    /// <summary>
    /// FromCode, FromName and ToCode are kept as three independent attribute strings.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RateRewrite")]
    public class RateRewrite
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "FromCode")]
        public string FromCode { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "FromName")]
        public string FromName { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "ToCode")]
        public string ToCode { get; set; }
    }

    [System.Xml.Serialization.XmlRoot(ElementName = "Rates")]
    public class Rates
    {
        /// <summary>
        /// Starts with an empty list so callers can add Rate items without allocating one first.
        /// </summary>
        public Rates()
        {
            Rate = new List<Rate>();
        }

        /// <summary>
        /// Each Rate becomes a repeated Rate element inside Rates. An empty list leaves Rates with
        /// no children.
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "Rate")]
        public List<Rate> Rate { get; set; }
    }

    /// <summary>
    /// No constructor, so every child here is null until it is assigned or read from XML. This
    /// Total is separate from the Total on each RoomStay.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ResGlobalInfo")]
    public class ResGlobalInfo
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Comments")]
        public Comments Comments { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Guarantee")]
        public Guarantee Guarantee { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Total")]
        public Total Total { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "HotelReservationIDs")]
        public HotelReservationIDs HotelReservationIDs { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Profiles")]
        public Profiles Profiles { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "GuestCounts")]
        public GuestCounts GuestCounts { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "TotalCommissions")]
        public TotalCommissions TotalCommissions { get; set; }
    }

    /// <summary>
    /// The ResGuestRPH attribute is a plain string. Nothing in these classes links it to the RPH
    /// values listed in a RoomStay.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ResGuest")]
    public class ResGuest
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Profiles")]
        public Profiles Profiles { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "ResGuestRPH")]
        public string ResGuestRPH { get; set; }
    }

    /// <summary>
    /// Maps only the RPH attribute of one ResGuestRPH element.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ResGuestRPH")]
    public class ResGuestRPH
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "RPH")]
        public string RPH { get; set; }
    }

    /// <summary>
    /// There is no constructor, so the list is null even when RoomStay pre-creates this container.
    /// A caller must assign a new list before adding RPH entries.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ResGuestRPHs")]
    public class ResGuestRPHs
    {
        [System.Xml.Serialization.XmlElement(ElementName = "ResGuestRPH")]
        public List<ResGuestRPH> ResGuestRPH { get; set; }
    }

    [System.Xml.Serialization.XmlRoot(ElementName = "ResGuests")]
    public class ResGuests
    {
        /// <summary>
        /// Pre-creating the list lets guests be added directly; an empty list writes no ResGuest
        /// elements.
        /// </summary>
        public ResGuests()
        {
            ResGuest = new List<ResGuest>();
        }
        [System.Xml.Serialization.XmlElement(ElementName = "ResGuest")]
        public List<ResGuest> ResGuest { get; set; }
    }

    /// <summary>
    /// Restriction, Status and MinAdvancedBookingOffset are independent attribute strings. Nothing
    /// checks which combinations are valid.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RestrictionStatus")]
    public class RestrictionStatus
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Restriction")]
        public string Restriction { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Status")]
        public string Status { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "MinAdvancedBookingOffset")]
        public string MinAdvancedBookingOffset { get; set; }
    }

    /// <summary>
    /// Text, MealPlan and MaxChildren are child elements, while Name is an attribute. MaxChildren
    /// is kept as text, not as a count.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RoomDescription")]
    public class RoomDescription
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Text")]
        public string Text { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "MealPlan")]
        public string MealPlan { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "MaxChildren")]
        public string MaxChildren { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Name")]
        public string Name { get; set; }
    }

    [System.Xml.Serialization.XmlRoot(ElementName = "RoomRate")]
    public class RoomRate
    {
        /// <summary>
        /// Pre-creates Rates, whose constructor creates an empty Rate list, so rate entries can be
        /// added to a new RoomRate at once.
        /// </summary>
        public RoomRate()
        {
            Rates = new Rates();
        }
        [System.Xml.Serialization.XmlElement(ElementName = "Rates")]
        public Rates Rates { get; set; }
        /// <summary>
        /// EffectiveDate and RatePlanCode are attributes on each RoomRate, in caller-supplied
        /// formats.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "EffectiveDate")]
        public string EffectiveDate { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "RatePlanCode")]
        public string RatePlanCode { get; set; }
    }

    /// <summary>
    /// There is no constructor, so the RoomRate list is null even inside the RoomRates that
    /// RoomStay creates. Callers must assign the list before calling Add.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RoomRates")]
    public class RoomRates
    {
        [System.Xml.Serialization.XmlElement(ElementName = "RoomRate")]
        public List<RoomRate> RoomRate { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
    }

    /// <summary>
    /// RoomStay pre-creates most of its children so nested values can be set directly.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RoomStay")]
    public class RoomStay
    {
        /// <summary>
        /// Creates ten children but not CancelPenalties or TPA_Extensions, which stay null and are
        /// omitted. Every pre-created child is non-null, so a fresh stay serializes with an element
        /// for each of them, even when it is empty.
        /// </summary>
        public RoomStay()
        {
            // RoomTypes creates its own RoomType, so roomStay.RoomTypes.RoomType.RoomTypeCode can
            // be set with no further allocation.
            RoomTypes = new RoomTypes();
            RatePlans = new RatePlans();
            // Only the RoomRates container is created here; its inner list is still null.
            RoomRates = new RoomRates();
            GuestCounts = new GuestCounts();
            Total = new Total();
            BasicPropertyInfo = new BasicPropertyInfo();
            // The container exists, but its ResGuestRPH list is null until a caller assigns one.
            ResGuestRPHs = new ResGuestRPHs();
            Comments = new Comments();
            SpecialRequests = new SpecialRequests();
            // As with ResGuestRPHs, the inner ServiceRPH list is not created, so a fresh stay
            // writes an empty ServiceRPHs element.
            ServiceRPHs = new ServiceRPHs();
        }

        [System.Xml.Serialization.XmlElement(ElementName = "RoomTypes")]
        public RoomTypes RoomTypes { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "RatePlans")]
        public RatePlans RatePlans { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "RoomRates")]
        public RoomRates RoomRates { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "GuestCounts")]
        public GuestCounts GuestCounts { get; set; }
        /// <summary>
        /// Not set by the constructor, so CancelPenalties appears in the output only when assigned.
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "CancelPenalties")]
        public CancelPenalties CancelPenalties { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Total")]
        public Total Total { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "BasicPropertyInfo")]
        public BasicPropertyInfo BasicPropertyInfo { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "ResGuestRPHs")]
        public ResGuestRPHs ResGuestRPHs { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Comments")]
        public Comments Comments { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "SpecialRequests")]
        public SpecialRequests SpecialRequests { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "ServiceRPHs")]
        public ServiceRPHs ServiceRPHs { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
        /// <summary>
        /// IndexNumber is an attribute string on RoomStay and is never filled in automatically.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "IndexNumber")]
        public string IndexNumber { get; set; }
    }

    [System.Xml.Serialization.XmlRoot(ElementName = "RoomStays")]
    public class RoomStays
    {
        /// <summary>
        /// Starts empty, so stays can be appended directly to a new RoomStays.
        /// </summary>
        public RoomStays()
        {
            RoomStay = new List<RoomStay>();
        }
        [System.Xml.Serialization.XmlElement(ElementName = "RoomStay")]
        public List<RoomStay> RoomStay { get; set; }
    }

    /// <summary>
    /// NumberOfUnits and RoomTypeCode are attributes. RoomDescription and Amenities are optional
    /// child elements.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "RoomType")]
    public class RoomType
    {
        [System.Xml.Serialization.XmlElement(ElementName = "RoomDescription")]
        public RoomDescription RoomDescription { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Amenities")]
        public Amenities Amenities { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "NumberOfUnits")]
        public string NumberOfUnits { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "RoomTypeCode")]
        public string RoomTypeCode { get; set; }
    }

    [System.Xml.Serialization.XmlRoot(ElementName = "RoomTypes")]
    public class RoomTypes
    {
        /// <summary>
        /// Pre-creating RoomType means each RoomTypes always writes one RoomType element, possibly
        /// empty.
        /// </summary>
        public RoomTypes()
        {
            RoomType = new RoomType();
        }
        /// <summary>
        /// Holds a single RoomType, so one RoomTypes element carries at most one room type.
        /// </summary>
        [System.Xml.Serialization.XmlElement(ElementName = "RoomType")]
        public RoomType RoomType { get; set; }
    }

    /// <summary>
    /// Price, ServiceDetails and TPA_Extensions are null until they are assigned or read from XML.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "Service")]
    public class Service
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Price")]
        public Price Price { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "ServiceDetails")]
        public ServiceDetails ServiceDetails { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
        /// <summary>
        /// ServiceRPH and the three codes after it are attributes on Service and stay as raw
        /// strings.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute(AttributeName = "ServiceRPH")]
        public string ServiceRPH { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "ServiceInventoryCode")]
        public string ServiceInventoryCode { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "ServicePricingType")]
        public string ServicePricingType { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "ServiceCategoryCode")]
        public string ServiceCategoryCode { get; set; }
    }

    /// <summary>
    /// Comments and Fees are both optional children, left out when null.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ServiceDetails")]
    public class ServiceDetails
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Comments")]
        public Comments Comments { get; set; }
        [System.Xml.Serialization.XmlElement(ElementName = "Fees")]
        public Fees Fees { get; set; }
    }

    /// <summary>
    /// Title and ServiceTypeName are written as attributes of this element.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ServiceExtraIdentificationInfo")]
    public class ServiceExtraIdentificationInfo
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Title")]
        public string Title { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "ServiceTypeName")]
        public string ServiceTypeName { get; set; }
    }

    [System.Xml.Serialization.XmlRoot(ElementName = "Services")]
    public class Services
    {
        /// <summary>
        /// The list starts empty, so a new Services writes no Service children until items are
        /// added.
        /// </summary>
        public Services()
        {
            Service = new List<Service>();
        }

        [System.Xml.Serialization.XmlElement(ElementName = "Service")]
        public List<Service> Service { get; set; }
    }

    /// <summary>
    /// Maps only the RPH attribute of one ServiceRPH element.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ServiceRPH")]
    public class ServiceRPH
    {
        [System.Xml.Serialization.XmlAttribute(AttributeName = "RPH")]
        public string RPH { get; set; }
    }

    /// <summary>
    /// No constructor, so the list is null until it is assigned. An empty ServiceRPHs container
    /// serializes as a bare element.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "ServiceRPHs")]
    public class ServiceRPHs
    {
        [System.Xml.Serialization.XmlElement(ElementName = "ServiceRPH")]
        public List<ServiceRPH> ServiceRPH { get; set; }
    }

    /// <summary>
    /// Text is the element body and Name is an attribute on SpecialRequest, both optional strings.
    /// </summary>
    [System.Xml.Serialization.XmlRoot(ElementName = "SpecialRequest")]
    public class SpecialRequest
    {
        [System.Xml.Serialization.XmlElement(ElementName = "Text")]
        public string Text { get; set; }
        [System.Xml.Serialization.XmlAttribute(AttributeName = "Name")]
        public string Name { get; set; }
    }
}
