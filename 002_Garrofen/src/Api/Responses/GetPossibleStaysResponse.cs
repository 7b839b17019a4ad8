/*
 * Holds a list of PossibleStay items in Result for serialization.
 */
using Garrofen.Dto;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetPossibleStaysResponse
    {
        /// <summary>
        /// The empty constructor leaves Result null until a caller assigns a list.
        /// </summary>
        public GetPossibleStaysResponse()
        {
           
        }
        [DataMember]
        public List<PossibleStay> Result { get; set; }
    }
}
