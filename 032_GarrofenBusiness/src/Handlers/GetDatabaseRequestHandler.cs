using System;
using System.Data.Entity;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Gives a signed-in user the connection string of one of their databases (every database for an
    /// internal user), signed in as the database's own user that CreateDatabaseHandler makes, and records
    /// the session (UserIdentifier) in DBUsers for RefreshDatabase, LogoutDatabase and CleanLogins.
    /// Null when the user has no access to the database.
    /// </summary>
    public class GetDatabaseRequestHandler : IHandleAsync<GetDatabaseRequest, DatabaseDto>
    {
        private readonly IServicesUnitOfWork _unitOfWork;
        private readonly IHaveServicesConnectionString _connectionString;

        public GetDatabaseRequestHandler(IServicesUnitOfWork unitOfWork, IHaveServicesConnectionString connection)
        {
            _unitOfWork = unitOfWork;
            _connectionString = connection;
        }

        public async Task<DatabaseDto> Handle(GetDatabaseRequest message)
        {
            var db = message.UserName.EndsWith("@garrofen.example")
                ? await _unitOfWork.Database.FindByIdAsync(message.DatabaseID)
                : await _unitOfWork.UserDatabase.FindWhere(ud => ud.DatabaseID == message.DatabaseID && ud.UserIdentity.Username.ToLower() == message.UserName.ToLower())
                    .Select(ud => ud.DB).FirstOrDefaultAsync();
            if (db == null) return null;

            _unitOfWork.DBUsers.Add(new DBUsers { Username = message.UserName, UserIdentifier = message.UserIdentifier, DatabaseID = db.ID, IsActive = true, CreatedOn = DateTime.UtcNow, LastUsed = DateTime.UtcNow });
            await _unitOfWork.CommitAsync();

            var builder = new SqlConnectionStringBuilder(_connectionString.ConnectionString)
            {
                DataSource = db.Server, InitialCatalog = db.DatabaseName, UserID = db.DatabaseName, Password = Cryptography.Decrypt(db.Password)
            };
            return new DatabaseDto { ID = db.ID, Name = db.DatabaseName, Server = db.Server, DisplayName = db.DisplayName, ConnectionString = builder.ToString() };
        }
    }
}
