/*
 * Removes stale database logins. Each DBUsers row that is not deleted and is either inactive or
 * unused for more than two days has its SQL user dropped inside its own database, and the row is
 * then deleted. Connections reuse the services connection string, with only the catalog and the
 * server swapped for each user. The row deletions are saved by one Commit after all drops have
 * run.
 */
using System.Data.SqlClient;
using System.Linq;
using Garrofen.Business.Handlers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class CleanLoginsHandler : IHandle<CleanLoginsRequest>
    {
        private readonly ILog _log;
        private readonly IHaveServicesConnectionString _connectionString;
        private readonly IServicesUnitOfWork _UnitOfWork;

        public CleanLoginsHandler(IServicesUnitOfWork unitOfWork, IHaveServicesConnectionString connection)
        {
            _UnitOfWork = unitOfWork;
            _connectionString = connection;
            _log = LogManager.GetLogger(GetType());
        }

        public void Handle(CleanLoginsRequest message)
        {
            var builder = new SqlConnectionStringBuilder(_connectionString.ConnectionString);
            // The cut-off is in UTC: a run at 10:00 UTC drops users last used before 10:00 UTC two
            // days earlier.
            var twodays = System.DateTime.UtcNow.AddDays(-2);

            // A null LastUsed fails the < comparison, so an active user that was never used is
            // kept.
            var users = _UnitOfWork.DBUsers.FindAll().Where(db => db.IsDeleted == null && (db.IsActive == false || db.LastUsed < twodays)).ToList();
            var dbIds = users.Select(u => u.DatabaseID);
            // The databases are loaded in one query and then matched to each user from this list.
            var databases = _UnitOfWork.Database.FindWhere(d => dbIds.Contains(d.ID)).ToList();

            foreach (DBUsers user in users)
            {
                var db = databases.FirstOrDefault(d => user.DatabaseID == d.ID);
                // The builder keeps the credentials from the services connection string. Each pass
                // sets both catalog and server, so nothing carries over from the previous user.
                builder.InitialCatalog = db.DatabaseName;
                builder.DataSource = db.Server;

                using (SqlConnection conn = new SqlConnection(builder.ToString()))
                {
                    conn.Open();

                    // The name is bracketed with each ] doubled, so a]b becomes [a]]b]. IF EXISTS
                    // turns the drop into a no-op for a user that is already gone.
                    using (SqlCommand comm = new SqlCommand("DROP USER IF EXISTS [" + (user.UserIdentifier ?? string.Empty).Replace("]", "]]") + "]", conn))
                    {
                        comm.ExecuteNonQuery();
                    }
                }

                _UnitOfWork.DBUsers.Delete(user);
            }

            // If a drop throws, the loop stops before this commit, and none of that run's row
            // deletions are saved. Users that were already dropped are simply no-ops on the next
            // run.
            _UnitOfWork.Commit();
        }
    }
}
