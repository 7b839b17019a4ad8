/*
 * Asks for a List<Reservering> by Eigenaar and OpenId, paged by Page and Count.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetDocumentsForEigenaarRequest : IRespondWith<List<Reservering>>
    {
        public int Eigenaar { get; set; }

        public string OpenId { get; set; }

        /// <summary>
        /// Page and Count both default to 0 when not set.
        /// </summary>
        public int Page { get; set; }

        public int Count { get; set; }
    }
}
