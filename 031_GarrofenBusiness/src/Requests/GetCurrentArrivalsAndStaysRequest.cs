/*
 * Request typed to a List of ReservationData, taking an optional FromDate as its only field.
 */
using System;
using System.Collections.Generic;
using Garrofen.Api.Responses;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetCurrentArrivalsAndStaysRequest : IRespondWith<List<ReservationData>>
    {

        public DateTime? FromDate { get; set; }
    }
}
