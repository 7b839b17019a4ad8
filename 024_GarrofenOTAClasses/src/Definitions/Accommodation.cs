/*
 * Declares the data contracts for one accommodation record and the nested items it carries:
 * descriptions, images, feature entries and cost links. Each class is marked [DataContract], so a
 * DataContract-aware serializer writes only the [DataMember] properties. Accommodation holds
 * scalar settings plus four lists, and no class here has a constructor, so those lists and the
 * AccommodationAvailability reference stay null until the sender or the deserializer sets them.
 * Non-nullable members (bool, int, decimal) read as false or zero when a payload omits them, while
 * the Nullable<> members report absence as null.
 */
namespace Garrofen.OTA.Classes.Definitions {
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    
    
    [DataContract()]
    public class Accommodation {
        
        [DataMember()]
        public string Name {
            get;
            set;
        }
        
        [DataMember()]
        public string Id {
            get;
            set;
        }
        
        /// <summary>
        /// Nullable, so a missing bed count stays null and can be told apart from an explicit zero.
        /// </summary>
        [DataMember()]
        public Nullable<int> NumberOfBeds {
            get;
            set;
        }
        
        [DataMember()]
        public string Memo {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> MinGuestCount {
            get;
            set;
        }
        
        /// <summary>
        /// A plain bool: a payload that leaves it out yields false, with no separate unknown state.
        /// </summary>
        [DataMember()]
        public bool PetsAllowed {
            get;
            set;
        }
        
        [DataMember()]
        public bool OwnerShowInPortal {
            get;
            set;
        }
        
        [DataMember()]
        public bool OnlineAvailable {
            get;
            set;
        }
        
        [DataMember()]
        public string GroupId {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> Color {
            get;
            set;
        }
        
        [DataMember()]
        public string Address {
            get;
            set;
        }
        
        [DataMember()]
        public string Zipcode {
            get;
            set;
        }
        
        [DataMember()]
        public string City {
            get;
            set;
        }
        
        [DataMember()]
        public string CountryId {
            get;
            set;
        }
        
        [DataMember()]
        public bool IsMaster {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> Code {
            get;
            set;
        }
        
        [DataMember()]
        public bool IsObject {
            get;
            set;
        }
        
        [DataMember()]
        public string Owner {
            get;
            set;
        }
        
        /// <summary>
        /// ArrivalTime and DepartureTime are nullable, so either may be absent independently of the
        /// other.
        /// </summary>
        [DataMember()]
        public Nullable<System.DateTime> ArrivalTime {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<System.DateTime> DepartureTime {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> ColorHeader {
            get;
            set;
        }
        
        /// <summary>
        /// Typed as a nullable DateTime rather than a bool; null when the sender supplies no value.
        /// </summary>
        [DataMember()]
        public Nullable<System.DateTime> ExludeFromReports {
            get;
            set;
        }
        
        /// <summary>
        /// A single nested object, not a list; it remains null unless the payload includes it.
        /// </summary>
        [DataMember()]
        public AccommodationAvailability AccommodationAvailability {
            get;
            set;
        }
        
        [DataMember()]
        public string UrlWebsite {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<System.DateTime> DateChanged {
            get;
            set;
        }
        
        /// <summary>
        /// Like ExludeFromReports, this holds a nullable DateTime, not a bool, so callers must test
        /// for null rather than true.
        /// </summary>
        [DataMember()]
        public Nullable<System.DateTime> IsDeleted {
            get;
            set;
        }
        
        /// <summary>
        /// PrePaymentPercentage and PrePaymentAmount are both nullable and both may be set at once;
        /// this class does not choose between them.
        /// </summary>
        [DataMember()]
        public Nullable<decimal> PrePaymentPercentage {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<decimal> PrePaymentAmount {
            get;
            set;
        }
        
        /// <summary>
        /// Non-nullable, so an omitted tax percentage arrives as 0 rather than null.
        /// </summary>
        [DataMember()]
        public decimal TaxPercentage {
            get;
            set;
        }
        
        /// <summary>
        /// Three states (true, false, null), unlike the plain bool OwnerPouleRevenu that follows.
        /// </summary>
        [DataMember()]
        public Nullable<bool> OwnerCanSeeRevenue {
            get;
            set;
        }
        
        [DataMember()]
        public bool OwnerPouleRevenu {
            get;
            set;
        }
        
        /// <summary>
        /// Not tied to PetsAllowed here: a record can hold PetsAllowed false with a nonzero count,
        /// and an omitted count reads 0.
        /// </summary>
        [DataMember()]
        public int NumberOfPetsAllowed {
            get;
            set;
        }
        
        [DataMember()]
        public string Location {
            get;
            set;
        }
        
        [DataMember()]
        public string GeoCode {
            get;
            set;
        }
        
        /// <summary>
        /// FreeField1 to FreeField5 are untyped strings; any structure in them is up to the sender
        /// and receiver.
        /// </summary>
        [DataMember()]
        public string FreeField1 {
            get;
            set;
        }
        
        [DataMember()]
        public string FreeField2 {
            get;
            set;
        }
        
        [DataMember()]
        public string FreeField3 {
            get;
            set;
        }
        
        [DataMember()]
        public string FreeField4 {
            get;
            set;
        }
        
        [DataMember()]
        public string FreeField5 {
            get;
            set;
        }
        
        /// <summary>
        /// Stored as one string rather than a list; this class imposes no format on its contents.
        /// </summary>
        [DataMember()]
        public string LinkedAccommodations {
            get;
            set;
        }
        
        [DataMember()]
        public string SpecificationCode {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<System.DateTime> OnlineAvailableUntil {
            get;
            set;
        }
        
        /// <summary>
        /// Descriptions, Images, Features and Costs have no initializer, so code reading them must
        /// allow for null as well as an empty list.
        /// </summary>
        [DataMember()]
        public System.Collections.Generic.List<Garrofen.OTA.Classes.Definitions.AccommodationDescription> Descriptions {
            get;
            set;
        }
        
        [DataMember()]
        public System.Collections.Generic.List<Garrofen.OTA.Classes.Definitions.AccommodationImage> Images {
            get;
            set;
        }
        
        [DataMember()]
        public System.Collections.Generic.List<Garrofen.OTA.Classes.Definitions.AccommodationFeatureItem> Features {
            get;
            set;
        }
        
        [DataMember()]
        public System.Collections.Generic.List<Garrofen.OTA.Classes.Definitions.AccommodationCosts> Costs {
            get;
            set;
        }
    }
    
    /// <summary>
    /// One image entry; the byte array travels inline, and DataContractSerializer and
    /// ServiceStack's JSON serializer both write it as base64 text, so message size grows with the
    /// image.
    /// </summary>
    [DataContract()]
    public class AccommodationImage {
        
        [DataMember()]
        public byte[] Afbeelding {
            get;
            set;
        }
        
        [DataMember()]
        public string Naam {
            get;
            set;
        }
        
        [DataMember()]
        public string Beschrijving {
            get;
            set;
        }
        
        /// <summary>
        /// Defaults to 0 when omitted; entries with equal numbers have no order fixed by this
        /// class.
        /// </summary>
        [DataMember()]
        public int OrderNumber {
            get;
            set;
        }
    }
    
    /// <summary>
    /// Links an accommodation to a cost by the string CostId, with an optional condition: a bool
    /// flag plus nullable field, type and value members that stay null when absent.
    /// </summary>
    [DataContract()]
    public class AccommodationCosts {
        
        [DataMember()]
        public string CostId {
            get;
            set;
        }
        
        [DataMember()]
        public bool Condition {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> ConditionField {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> ConditionType {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<decimal> ConditionValue {
            get;
            set;
        }
    }
    
    /// <summary>
    /// Name, group and value are all strings, so numeric or boolean feature values travel as text.
    /// </summary>
    [DataContract()]
    public class AccommodationFeatureItem {
        
        [DataMember()]
        public string FeatureName {
            get;
            set;
        }
        
        [DataMember()]
        public string FeatureGroup {
            get;
            set;
        }
        
        [DataMember()]
        public string Value {
            get;
            set;
        }
    }
}
