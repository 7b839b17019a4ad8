/*
 * Request and response shapes for reading and saving user rights. GetUserRights needs only
 * authentication and an open database. GetUserRightsRequest, which looks a user up by name, and
 * SaveUserRightsRequest also carry UserIsAdmin. Both reads return GetUserRightsResponse, which
 * wraps a UserRightsResult of path and IsAllowed pairs; saving returns nothing.
 */
using Garrofen.Business.Interfaces.Models;
using ServiceStack;
using ServiceStack.Auth;
using System.Collections.Generic;

namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetUserRights")]
    [Authenticate]
    [OpenDatabase]
    public class GetUserRights : IReturn<GetUserRightsResponse>
    {
    }

    [Route("/GetUserRightsByName")]
    [Authenticate]
    [OpenDatabase]
    [UserIsAdmin]
    public class GetUserRightsRequest : IReturn<GetUserRightsResponse>
    {
        /// <summary>
        /// The user whose rights are looked up, as opposed to GetUserRights, which takes no user
        /// name.
        /// </summary>
        public string UserName { get; set; }
    }

    [Route("/SaveUserRights")]
    [Authenticate]
    [OpenDatabase]
    [UserIsAdmin]
    public class SaveUserRightsRequest : IReturnVoid
    {
        public string UserName { get; set; }

        public int? SourceRights { get; set; }

        public IEnumerable<UserRightViewModel> UserRights { get; set; }
    }

    public class GetUserRightsResponse
    {
        public UserRightsResult Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }

    public class UserRightsResult
    {
        public IEnumerable<UserRightViewModel> UserRights { get; set; }

        public bool DefaultValue { get; set; }

        public string FriendlyName { get; set; }

        public bool IsV2 { get; set; }

        /// <summary>
        /// The setter is internal, so code outside this assembly can read UserId but not assign it
        /// directly.
        /// </summary>
        public int UserId { get; internal set; }
    }

    public class UserRightViewModel
    {
        /// <summary> Path van het mutatie recht </summary>
        public string Path { get; set; }

        /// <summary> Geeft aan of iemand het recht heeft </summary>
        /// <remarks><see cref="System.Boolean" /> omdat de <see cref="UserRight.Result"/> altijd ja of nee moet zijn</remarks>
        public bool IsAllowed { get; set; }
    }
}
