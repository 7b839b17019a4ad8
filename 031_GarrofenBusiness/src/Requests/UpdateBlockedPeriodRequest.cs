/*
 * Request typed to an int that applies a CrudAction to one accommodation's period; Id is nullable,
 * and WithTime is a flag beside the From and Until dates.
 */
using System;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class UpdateBlockedPeriodRequest : IRespondWith<int>
    {
        public CrudAction CrudAction { get; set; }
        public int? Id { get; set; }
        public int AccommodationId { get; set; }
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public string Reason { get; set; }
        public string CreatedBy { get; set; }
        public bool WithTime { get; set; }
    }
}
