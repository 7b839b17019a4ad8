/*
 * Report request for one Jaar, answered with ToeristenBelastingAangifte rows; Correctiecodes is a
 * single string and Datumsoort is a TouristTaxDateKind.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Requests
{
    public class GetToeristenBelastingAangifteRequest : IRespondWith<List<ToeristenBelastingAangifte>>
    {
        public int Jaar { get; set; }
        public int MaxAantalNachtenToeristenbelasting { get; set; }
        public string Correctiecodes { get; set; }
        public bool ZonderEigenaren { get; set; }
        public TouristTaxDateKind Datumsoort { get; set; }
    }
}
