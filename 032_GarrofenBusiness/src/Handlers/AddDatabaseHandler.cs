/*
 * Records a new database for an account's product. It looks up the product, the account's main
 * user and the main user of account 1, then builds a DB entity in Creating status whose generated
 * password is stored only in encrypted form. Both users and the product are linked to that entity,
 * and everything is saved through the services unit of work in one CommitAsync, so a lookup that
 * throws leaves nothing written.
 */
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Handlers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using System.Data.Entity;
using Garrofen.Services.DbModel;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class AddDatabaseHandler : IHandleAsync<AddDatabaseRequest>
    {
        private readonly ILog _log;
        private readonly IHaveServicesConnectionString _connectionString;
        private readonly IServicesUnitOfWork _UnitOfWork;

        public AddDatabaseHandler(IServicesUnitOfWork unitOfWork, IHaveServicesConnectionString connection)
        {
            _UnitOfWork = unitOfWork;
            _connectionString = connection;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task Handle(AddDatabaseRequest message)
        {
            string password = Garrofen.Business.Helpers.Password.Generate(18, 2);

           // Single throws when there is no match or more than one, here and in both user lookups;
           // any such throw happens before anything is written.
           var product = _UnitOfWork.Product.FindWhere(p => p.AccountID == message.AccountID && p.ID == message.ProductId).Single();
           var user = _UnitOfWork.User.FindWhere(u => u.AccountID == message.AccountID && u.IsMainUser == true).Single();
           // The main user of account 1 is linked to every database added here, next to the
           // account's own main user.
           var user2 = _UnitOfWork.User.FindWhere(u => u.AccountID == 1 && u.IsMainUser == true).Single();
           
            // The server is a fixed host name, and only the encrypted password is kept on the
            // entity.
            var database = new DB {DatabaseName = message.DatabaseName, Server = "sql-server.example", DisplayName = message.DisplayName, Password = Cryptography.Encrypt(password), Status = DbStatus.Creating};
            var userDatabase = new UserDatabase {DB = database, UserIdentity = user};
            var userDatabase2 = new UserDatabase { DB = database, UserIdentity = user2 };
            product.Database = database;
            database.Product.Add(product);
            database.UserDatabase.Add(userDatabase);
            database.UserDatabase.Add(userDatabase2);

            _UnitOfWork.UserDatabase.Update(userDatabase);
            _UnitOfWork.UserDatabase.Update(userDatabase2);
            _UnitOfWork.Product.Update(product);
            _UnitOfWork.Database.Update(database);
            // Every new or changed object is marked for update first, so the single commit writes
            // the whole graph together.
            await _UnitOfWork.CommitAsync();
        }
    }
}
