/*
 * Wraps a sequence of AccountViewModel objects as one response.
 */
using Garrofen.Api.Services;
using System.Collections.Generic;

namespace Garrofen.Dto.Responses
{
    public class GetAccountsResponse
    {
        public IEnumerable<AccountViewModel> Accounts { get; set; }
    }
}
