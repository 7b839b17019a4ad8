/*
 * Query answered with a list of Arrangement. ChangedSince, From, Until and Id are nullable and
 * PlatformKey is a string, so each filter can be left unset.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class ArrangementsRequest : IRespondWith<List<Arrangement>>
    {
        public DateTime? ChangedSince { get; set; }
        public DateTime? From { get; set; }
        public DateTime? Until { get; set; }
        public string PlatformKey { get; set; }
        public int? Id { get; set; }
    }
}
