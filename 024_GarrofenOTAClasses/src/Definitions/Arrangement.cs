/*
 * Declares the data contract for one arrangement: price, discount, night limits, booking and
 * arrival windows, and descriptions. The four window bounds are non-nullable DateTime, so an
 * omitted bound arrives as DateTime.MinValue, while NumberOfPersons, MinNights and MaxNights stay
 * null when absent. Descriptions has no initializer and is null until set.
 */
namespace Garrofen.OTA.Classes.Definitions {
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    
    
    [DataContract()]
    public class Arrangement {
        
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
        
        [DataMember()]
        public Nullable<int> NumberOfPersons {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<System.DateTime> DateChanged {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<System.DateTime> IsDeleted {
            get;
            set;
        }
        
        /// <summary>
        /// A plain int with no named values here; a missing value reads 0.
        /// </summary>
        [DataMember()]
        public int EnabledDays {
            get;
            set;
        }
        
        /// <summary>
        /// Price and Discount are both non-nullable decimals; the class itself does not combine
        /// them with each other or with IsFixedPrice.
        /// </summary>
        [DataMember()]
        public decimal Price {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> MinNights {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> MaxNights {
            get;
            set;
        }
        
        [DataMember()]
        public bool IsFixedPrice {
            get;
            set;
        }
        
        [DataMember()]
        public bool IsAccommodationIncluded {
            get;
            set;
        }
        
        /// <summary>
        /// BookFrom/BookUntil and ArrivalFrom/ArrivalUntil form two separate ranges; no check here
        /// keeps a From before its Until.
        /// </summary>
        [DataMember()]
        public System.DateTime BookFrom {
            get;
            set;
        }
        
        [DataMember()]
        public System.DateTime BookUntil {
            get;
            set;
        }
        
        [DataMember()]
        public System.DateTime ArrivalFrom {
            get;
            set;
        }
        
        [DataMember()]
        public System.DateTime ArrivalUntil {
            get;
            set;
        }
        
        [DataMember()]
        public decimal Discount {
            get;
            set;
        }
        
        [DataMember()]
        public System.Collections.Generic.List<Garrofen.OTA.Classes.Definitions.ArrangementDescription> Descriptions {
            get;
            set;
        }
    }
}
