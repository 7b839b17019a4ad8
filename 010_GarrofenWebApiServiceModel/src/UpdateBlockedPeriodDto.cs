/*
 * Request and response DTOs that apply a CrudActionViewModel to the BlockedPeriod sent and return
 * a BlockedPeriod as Result. They use the same class that GetBlockedPeriods lists.
 */
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Stamgegevens.Accommodaties.Blokkeren")]
    [Route("/UpdateBlockedPeriod")]
    [Authenticate]
    [OpenDatabase]
    public class UpdateBlockedPeriod : IReturn<UpdateBlockedPeriodResponse>
    {
        public CrudActionViewModel CrudAction { get; set; }

        public BlockedPeriod BlockedPeriod { get; set; }
    }

    public class UpdateBlockedPeriodResponse
    {
        public BlockedPeriod Result { get; set; }
        public ResponseStatus ResponseStatus { get; set; }
    }
}
