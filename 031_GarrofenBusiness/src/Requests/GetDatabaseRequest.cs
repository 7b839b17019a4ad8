/*
 * Three requests share identical fields: user name, user identifier and database id.
 * GetDatabaseRequest is answered with a DatabaseDto, while RefreshDatabaseRequest and
 * LogoutDatabaseRequest are answered with a bool. Since DatabaseID is an int, it reads 0 when
 * unset.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetDatabaseRequest : IRespondWith<DatabaseDto>
    {
        public string UserName { get; set; }
        public string UserIdentifier { get; set; }
        public int DatabaseID { get; set; }
    }

    public class RefreshDatabaseRequest : IRespondWith<bool>
    {
        public string UserName { get; set; }
        public string UserIdentifier { get; set; }
        public int DatabaseID { get; set; }
    }

    public class LogoutDatabaseRequest : IRespondWith<bool>
    {
        public string UserName { get; set; }
        public string UserIdentifier { get; set; }
        public int DatabaseID { get; set; }
    }

}
