namespace Garrofen.Web.Api.ServiceModel
{
    using ServiceStack;
    using System.Collections.Generic;

    /// <summary>Zoekt alle <see cref="Garrofen.Business.Interfaces.Models.AnalyseGroup"/> op</summary>
    [Route("/GetAnalyseGroups")]
    [Authenticate]
    [OpenDatabase]
    public class GetAnalyseGroups : IReturn<GetAnalyseGroupsResponse>
    {
    }

    /// <summary>Response voor het ophalen van alle <see cref="Garrofen.Business.Interfaces.Models.AnalyseGroup"/> </summary>
    public class GetAnalyseGroupsResponse
    {
        /// <summary>Resultaat</summary>
        public IEnumerable<Garrofen.Business.Interfaces.Models.AnalyseGroup> Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }
}
