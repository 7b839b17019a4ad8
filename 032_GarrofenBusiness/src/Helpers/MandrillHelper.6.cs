using ServiceStack;
using ServiceStack.Caching;

using Unity;

using Mandrill;
using Mandrill.Model;

using HandlebarsDotNet;

using Garrofen.Data.Models;
using Garrofen.Data.Interfaces;

using Garrofen.Gateways.Interfaces;

using Garrofen.Dto.Responses;

using Garrofen.Business.Services;
using Garrofen.Business.Exceptions;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Shared;

namespace Garrofen.Business.Helpers
{
    public partial class MandrillHelper : IMandrillHelper
    {
    }
}
