/*
 * Contracts for getting a user's rights, by session or by user name within a request, and for
 * testing a path against them. The helper is IDisposable, so whoever holds it must dispose it.
 */
namespace Garrofen.Web.Api.ServiceInterface.Services
{
    using Garrofen.Business.Interfaces.Models;
    using ServiceStack.Auth;
    using ServiceStack.Web;
    using System;
    using System.Threading.Tasks;

    public interface IUserRightsCacheHelper : IDisposable
    {
        Task<UserRightDto> GetUserRights(IAuthSession session, IRequest request);

        Task<UserRightDto> GetUserRights(string userName, IRequest request);
    }

    public interface IUserRightsChecker
    {
        bool HasUserRight(string path, UserRightDto userRightsResult);
    }
}
