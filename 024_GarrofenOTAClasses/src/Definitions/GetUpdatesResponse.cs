/*
 * Declares GetUpdatesResponse, which extends BaseResponse with a list of UpdateResult entries.
 * Each entry holds a park id and name, an UpdateType string and an id. The list is null until
 * assigned.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    using Messaging;

    [DataContract]
    public class GetUpdatesResponse : BaseResponse
    {
        [DataMember]
        public List<UpdateResult> Result { get; set; }
    }

    [DataContract]
    public class UpdateResult
    {
        /// <summary>
        /// A constant, not a DataMember, so it is not serialized. It gives the UpdateType text
        /// Guest for comparisons in code.
        /// </summary>
        public const string UpdateTypeGuest = "Guest";

        [DataMember]
        public int ParkId { get; set; }
        [DataMember]
        public string UpdateType { get; set; }
        [DataMember]
        public string ParkName { get; set; }
        [DataMember]
        public int Id { get; set; }
    }

}
