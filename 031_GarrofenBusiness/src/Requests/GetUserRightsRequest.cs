/*
 * Query answered with a UserRightDto, carrying only the account name whose rights are requested.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetUserRightsRequest : IRespondWith<UserRightDto>
    {
        public string GarrofenAccountName { get; set; }

        public GetUserRightsRequest()
        {
        }

    }
}
