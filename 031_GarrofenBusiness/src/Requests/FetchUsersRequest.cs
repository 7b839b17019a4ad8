/*
 * Asks for a list of UserDto, with UserName as its only field.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class FetchUsersRequest : IRespondWith<List<UserDto>>
    {
        public string UserName { get; set; }
    }
}
