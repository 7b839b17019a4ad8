/*
 * Parameterless query answered with a list of OnlineAcceptanceTerms; it carries no fields.
 */
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetOnlineAcceptanceTermsRequest : IRespondWith<List<OnlineAcceptanceTerms>>
    {
        public GetOnlineAcceptanceTermsRequest()
        {
        }

    }
}
