/*
 * Fetches one Analyse by int AnalyseId, which is 0 if never set.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetAnalyseByIdRequest : IRespondWith<Analyse>
    {
        public int AnalyseId { get; set; }
    }
}
