/*
 * Empty request answered with a list of AccountDto.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class FetchAccountsRequest : IRespondWith<List<AccountDto>>
    {
    }
}
