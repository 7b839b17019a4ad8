/*
 * Request typed to a List of DepartureData, with an optional departure date as its only field.
 */
using System;
using System.Collections.Generic;
using Garrofen.Api.Responses;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetCurrentDeparturesRequest : IRespondWith<List<DepartureData>>
    {
        public DateTime? departureDate { get; set; }
    }
}
