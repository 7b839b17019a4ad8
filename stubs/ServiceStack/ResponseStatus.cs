// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace ServiceStack
{
    [DataContract]
    public class ResponseStatus
    {
        public ResponseStatus() { }
        public ResponseStatus(string errorCode, string message = null) { ErrorCode = errorCode; Message = message; }
        [DataMember(Order = 1)] public string ErrorCode { get; set; }
        [DataMember(Order = 2)] public string Message { get; set; }
        [DataMember(Order = 3)] public string StackTrace { get; set; }
        [DataMember(Order = 4)] public List<ResponseError> Errors { get; set; }
    }
}
