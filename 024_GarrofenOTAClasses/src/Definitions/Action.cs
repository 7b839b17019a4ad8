/*
 * Declares the data contract for an action record and the DiscountPeriod it may carry. Action
 * mixes value members, which read as zero, false or DateTime.MinValue when absent, with nullable
 * limits on nights and on days before arrival that stay null when not sent. DiscountPeriod and
 * Descriptions are references with no constructor to set them, so both are null unless supplied.
 */
namespace Garrofen.OTA.Classes.Definitions {
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    
    
    [DataContract()]
    public class Action {
        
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
        /// Kind and ValueKind are plain ints; this class defines no named values for them.
        /// </summary>
        [DataMember()]
        public int Kind {
            get;
            set;
        }
        
        [DataMember()]
        public int ActiveDays {
            get;
            set;
        }
        
        /// <summary>
        /// Non-nullable, so an omitted ActiveFrom or ActiveUntil arrives as DateTime.MinValue
        /// rather than null.
        /// </summary>
        [DataMember()]
        public System.DateTime ActiveFrom {
            get;
            set;
        }
        
        [DataMember()]
        public System.DateTime ActiveUntil {
            get;
            set;
        }
        
        [DataMember()]
        public decimal Value {
            get;
            set;
        }
        
        [DataMember()]
        public int ValueKind {
            get;
            set;
        }
        
        /// <summary>
        /// CouponCodeRequired and CouponCode are independent members; nothing here demands a code
        /// when the flag is true.
        /// </summary>
        [DataMember()]
        public bool CouponCodeRequired {
            get;
            set;
        }
        
        [DataMember()]
        public string CouponCode {
            get;
            set;
        }
        
        [DataMember()]
        public bool CanCombine {
            get;
            set;
        }
        
        /// <summary>
        /// Null leaves the bound unset, distinct from zero; nothing here checks MinNights against
        /// MaxNights.
        /// </summary>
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
        public Nullable<int> MaxDaysBeforeArrival {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<int> MinDaysBeforeArrival {
            get;
            set;
        }
        
        [DataMember()]
        public bool IsDiscount {
            get;
            set;
        }
        
        [DataMember()]
        public bool ScaleCumulative {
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
        
        [DataMember()]
        public bool Optional {
            get;
            set;
        }
        
        [DataMember()]
        public Garrofen.OTA.Classes.Definitions.DiscountPeriod DiscountPeriod {
            get;
            set;
        }
        
        [DataMember()]
        public System.Collections.Generic.List<Garrofen.OTA.Classes.Definitions.ActionDescription> Descriptions {
            get;
            set;
        }
    }
    
    /// <summary>
    /// A date range plus a fixed-price flag and a percentage; From and Until are non-nullable, and
    /// PercentageDiscount reads 0 when omitted.
    /// </summary>
    [DataContract()]
    public class DiscountPeriod {
        
        [DataMember()]
        public System.DateTime From {
            get;
            set;
        }
        
        [DataMember()]
        public System.DateTime Until {
            get;
            set;
        }
        
        [DataMember()]
        public bool IsFixedPrice {
            get;
            set;
        }
        
        [DataMember()]
        public decimal PercentageDiscount {
            get;
            set;
        }
    }
}
