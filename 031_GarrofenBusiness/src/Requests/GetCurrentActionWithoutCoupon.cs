/*
 * Request typed to a List of Actie for one accommodation and stay, carrying a reference date,
 * arrival and departure, counts of babies, children and seniors, and a Touroperator string.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using Garrofen.Dto;

namespace Garrofen.Business.Requests
{
    public class GetCurrentActionWithoutCoupon : IRespondWith<List<Actie>>
    {
        public DateTime Date { get; set; }
        public DateTime Arrival { get; set; }
        public DateTime Departure { get; set; }
        public int AccommodationId { get; set; }
        public int NumberOfBabies { get; set; }
        public int NumberOfChildren { get; set; }
        public int NumberOfSeniors { get; set; }
        public string Touroperator { get; set; }
    }
}
