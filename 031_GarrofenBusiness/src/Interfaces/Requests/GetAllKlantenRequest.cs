/*
 * Query message for Klant records of one KlantType, with an optional expression-tree Filter and
 * nullable Skip and Take, replying with a count plus records.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAllKlantenRequest :  IRespondWith<(int count, IEnumerable<Klant>)>
    {
        public KlantType KlantType { get; set; }
        public Expression<Func<Klant, bool>> Filter { get; set; }
        public int? Skip { get; set; }
        public int? Take { get; set; }
    }
}
