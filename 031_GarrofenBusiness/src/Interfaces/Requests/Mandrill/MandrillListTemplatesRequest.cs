/*
 * Parameterless request whose reply is a list of template strings.
 */
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Requests.Mandrill
{
    public class MandrillListTemplatesRequest : IRespondWith<List<string>>
    {
    }
}
