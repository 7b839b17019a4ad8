/*
 * Shared reply shape with a success flag and an error text; Success reads false and ErrorMessage
 * null unless the handler sets them.
 */
namespace Garrofen.OTA.Classes.Definitions {
    using System.Runtime.Serialization;
    
    
    public class BaseResponse {
        
        [DataMember()]
        public bool Success {
            get;
            set;
        }
        
        [DataMember()]
        public string ErrorMessage {
            get;
            set;
        }
    }
}
