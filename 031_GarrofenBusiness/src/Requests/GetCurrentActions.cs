/*
 * Request typed to a List of Actie, filtered by an ActionType; unlike
 * GetCurrentActionWithoutCoupon, every date here is nullable, and it adds a changed-since time,
 * platform key and Touroperator.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetCurrentActions : IRespondWith<List<Actie>>
    {
        public ActionType ActionType { get; set; }
        public DateTime? Date { get; set; }
        public DateTime? Arrival { get; set; }
        public DateTime? Departure { get; set; }
        public DateTime? ChangedSince { get; set; }
        public string Platformkey { get; set; }
        public string Touroperator { get; set; }
    }
}
