/*
 * Filters a List<Analyse> by an AnalyseType array, which is null unless assigned.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAnalyseRequest : IRespondWith<List<Analyse>>
    {
        public AnalyseType[] AnalyseType { get; set; }
    }
}
