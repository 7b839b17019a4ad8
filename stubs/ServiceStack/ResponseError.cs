// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System.Runtime.Serialization;

namespace ServiceStack
{
    [DataContract]
    public class ResponseError
    {
        [DataMember(Order = 1)] public string ErrorCode { get; set; }
        [DataMember(Order = 2)] public string FieldName { get; set; }
        [DataMember(Order = 3)] public string Message { get; set; }
    }
}
