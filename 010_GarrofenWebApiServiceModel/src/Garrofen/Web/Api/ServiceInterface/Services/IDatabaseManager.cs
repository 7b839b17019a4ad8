/*
 * Contract for picking a database per request and releasing it again. SetDatabase is awaitable,
 * RemoveDatabase is synchronous, and both are keyed by the request.
 */
namespace Garrofen.Web.Api.ServiceInterface.Services
{
    using Garrofen.Business.Interfaces.Models;
    using Garrofen.Web.Api.ServiceModel;
    using ServiceStack.Auth;
    using ServiceStack.Web;
    using System.Threading.Tasks;

    /* Quickfix for [multi tenancy] */
    public interface IDatabaseManager
    {
        Task SetDatabase(IRequest req);

        void RemoveDatabase(IRequest req);
    }
}
