/*
 * Query answered with a list of PriceDefinition, carrying a From-Until span and an optional object
 * id that stays null when no object is given.
 */
using System;
using System.Collections.Generic;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetPriceDefinitionRequest : IRespondWith<List<PriceDefinition>>
    {
        public GetPriceDefinitionRequest()
        {
        }

        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public int? ObjectId { get; set; }
    }
}
