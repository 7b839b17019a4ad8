/*
 * Asks for List<Boekingsstand> by Year and a FilterAccommodations array that defaults to null.
 */
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetTargetPerTypeRequest : IRespondWith<List<Boekingsstand>>
    {
        public int Year { get; set; }
        public int[] FilterAccommodations { get; set; }
    }
}
