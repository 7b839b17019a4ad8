/*
 * ServiceStack contracts behind JWT authentication: one request sets a user's database list, and
 * one lists users. The DatabaseAccess request and its response share Databases and Username. The
 * response adds AvailableDatabases, so a client can show the choices beside the current
 * assignment.
 */
using System.Collections.Generic;
using ServiceStack;

namespace Garrofen.Dto.Services
{
    [Route("/DatabaseAccess")]
    [Authenticate("jwt")]
    public class DatabaseAccess : IReturn<DatabaseAccessResponse>
    {
        public string[] Databases { get; set; }
        public string Username { get; set; }
    }

    public class DatabaseAccessResponse
    {
        public string[] Databases { get; set; }
        public string Username { get; set; }
        public string[] AvailableDatabases { get; set; }
    }
    
    [Authenticate("jwt")]
    public class GetUsers : IReturn<GetUsersResponse>
    {
    }

    public class GetUsersResponse
    {
        public IEnumerable<UserViewModel> Result { get; set; }
        public ResponseStatus ResponseStatus { get; set; }
    }

    public class UserViewModel
    {
        public string Username { get; set; }
        public string[] Databases { get; set; }
        public string[] AvailableDatabases { get; set; }
        public UserTypeViewModel UserType { get; set; }
    }
}
