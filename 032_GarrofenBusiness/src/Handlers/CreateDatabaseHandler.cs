/*
 * Provisions one database per call by working through records in the services store. If a record
 * is already marked Creating, it only asks the server whether that copy is still running and marks
 * it Ready once it is not. Otherwise it takes one Waiting record, commits it as Creating, copies
 * BasisV4 under the record's name from the master catalog and polls until the copy finishes. It
 * then opens the new database, adds a user with the decrypted password and the DDL, read and write
 * roles, and marks the record Ready.
 */
using System.Data.SqlClient;
using System.Linq;
using System.Threading;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using Garrofen.Shared;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class CreateDatabaseHandler : IHandle<CreateDatabaseRequest>
    {
        private readonly ILog _log;

        private readonly IHaveServicesConnectionString _connectionString;
        private readonly IServicesUnitOfWork           _UnitOfWork;

        public CreateDatabaseHandler(IServicesUnitOfWork unitOfWork, IHaveServicesConnectionString connection)
        {
            _UnitOfWork       = unitOfWork;
            _connectionString = connection;
            _log              = LogManager.GetLogger(GetType());
        }

        public void Handle(CreateDatabaseRequest message)
        {
            var sqlConString = new SqlConnectionStringBuilder(_connectionString.ConnectionString);
            // Database creation and the copy status view are queried from master, so the catalog
            // is switched there before any connection is opened.
            sqlConString.InitialCatalog = "master";

            // check if we have a db still being copied
            var dbInProgress = _UnitOfWork.Database.FindWhere(d => d.Status == DbStatus.Creating).FirstOrDefault();
            if (dbInProgress != null)
            {
                using (var con = new SqlConnection(sqlConString.ToString()))
                {
                    con.Open();

                    // The database name is embedded as a string literal, so single quotes are
                    // doubled by QuoteLiteral.
                    using (var command = new SqlCommand("SELECT COUNT(1) FROM sys.dm_database_copies WHERE partner_database = '" + QuoteLiteral(dbInProgress.DatabaseName) + "';", con))
                    {
                        var copyCount = (int) command.ExecuteScalar();
                        // A copy still listed for this partner means creation has not finished, so
                        // the record stays Creating and a later call checks again.
                        if (copyCount > 0)
                            return;
                    }
                }

                dbInProgress.Status = DbStatus.Ready;
                _UnitOfWork.Database.Update(dbInProgress);
                _UnitOfWork.Commit();
                return;
            }

            // get next copy database
            var db = _UnitOfWork.Database.FindWhere(d => d.Status == DbStatus.Waiting).FirstOrDefault();
            if (db != null)
            {
                // The Creating status is committed before the copy starts, so any later call takes
                // the in-progress branch above instead of picking another database.
                db.Status = DbStatus.Creating;
                _UnitOfWork.Database.Update(db);
                _UnitOfWork.Commit();
            }

            if (db == null) return;

            using (var con = new SqlConnection(sqlConString.ToString()))
            {
                con.Open();

                using (var command = new SqlCommand("CREATE DATABASE " + QuoteIdentifier(db.DatabaseName) + " AS COPY OF BasisV4;", con))
                {
                    // The timeout is in seconds, giving the copy statement up to ten minutes.
                    command.CommandTimeout = 600;
                    command.ExecuteNonQuery();
                }

                // Starts at 1 so the loop runs at least once; the sleep follows every query, so
                // even a finished copy waits five seconds before the loop exits.
                var copyCount = 1;
                while (copyCount > 0)
                {
                    using (var command = new SqlCommand("SELECT COUNT(1) FROM sys.dm_database_copies WHERE partner_database = '" + QuoteLiteral(db.DatabaseName) + "';", con))
                    {
                        copyCount = (int) command.ExecuteScalar();
                        Thread.Sleep(5000);
                    }
                }

                Thread.Sleep(10000);

                using (var command = new SqlCommand("ALTER DATABASE " + QuoteIdentifier(db.DatabaseName) + " SET READ_WRITE;", con))
                    command.ExecuteNonQuery();
            }

            // User creation and role membership are per database, so this connection targets the
            // new copy rather than master.
            sqlConString.InitialCatalog = db.DatabaseName;
            using (var con = new SqlConnection(sqlConString.ToString()))
            {
                con.Open();

                // The database user takes the database's own name; the stored password is
                // decrypted and its quotes doubled before it is embedded.
                using (var command = new SqlCommand("CREATE USER " + QuoteIdentifier(db.DatabaseName) + " WITH password='" + QuoteLiteral(Cryptography.Decrypt(db.Password)) + "';", con))
                    command.ExecuteNonQuery();

                using (var command = new SqlCommand("sys.sp_addrolemember @rolename = N'db_ddladmin', @membername = N'" + QuoteLiteral(db.DatabaseName) + "';", con))
                    command.ExecuteNonQuery();
                
                using (var command = new SqlCommand("sys.sp_addrolemember @rolename = N'db_datareader', @membername = N'" + QuoteLiteral(db.DatabaseName) + "';", con))
                    command.ExecuteNonQuery();
                
                using (var command = new SqlCommand("sys.sp_addrolemember @rolename = N'db_datawriter', @membername = N'" + QuoteLiteral(db.DatabaseName) + "';", con))
                    command.ExecuteNonQuery();
            }

            db.Status = DbStatus.Ready;
            _UnitOfWork.Database.Update(db);
            _UnitOfWork.Commit();
        }

        /// <summary>
        /// Wraps a name in square brackets and doubles any closing bracket, so "a]b" becomes
        /// "[a]]b]" and null becomes "[]".
        /// </summary>
        private static string QuoteIdentifier(string name)
        {
            return "[" + (name ?? string.Empty).Replace("]", "]]") + "]";
        }

        /// <summary>
        /// Doubles single quotes for use inside a quoted T-SQL literal, so "O'Neil" becomes
        /// "O''Neil"; null becomes an empty string.
        /// </summary>
        private static string QuoteLiteral(string value)
        {
            return (value ?? string.Empty).Replace("'", "''");
        }
    }
}
