/*
 * One dated price entry: FromDate and Price are always present, while UntilDate is nullable, so an
 * entry may carry no end date. TakePriceIfIntersects is a separate flag that defaults to false.
 */
namespace Garrofen.OTA.Classes.Definitions {
    using System;
    using System.Runtime.Serialization;
    
    
    [DataContract()]
    public class CostPrice {
        
        [DataMember()]
        public System.DateTime FromDate {
            get;
            set;
        }
        
        [DataMember()]
        public decimal Price {
            get;
            set;
        }
        
        [DataMember()]
        public Nullable<System.DateTime> UntilDate {
            get;
            set;
        }
        
        [DataMember()]
        public bool TakePriceIfIntersects {
            get;
            set;
        }
    }
}
