using System.Data.Common;
using System.Data.Entity.Infrastructure;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;

namespace SqlServerStandIn
{
    /// <summary>
    /// The defaultConnectionFactory of the App.config entityFramework sections: turns the program's SqlClient-style
    /// connection strings (Data Source, Initial Catalog, User ID, Password) into Connector/NET connections to the
    /// stand-in MariaDB, with the interceptor that lets SQL Server session statements pass.
    /// </summary>
    public class MariaDbConnectionFactory : IDbConnectionFactory
    {
        public const int DefaultPort = 3307;

        /// <summary>
        /// MariaDB names the charset of its metadata and session values utf8mb3 (system variables, SHOW WARNINGS,
        /// information_schema), a name Connector/NET 6.9 does not know, so every such result failed to read: it is utf8.
        /// </summary>
        static MariaDbConnectionFactory()
        {
            var map = (System.Collections.IDictionary)typeof(MySqlConnection).Assembly.GetType("MySql.Data.MySqlClient.CharSetMap")
                .GetField("mapping", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static).GetValue(null);
            map["utf8mb3"] = map["utf8"];
        }

        public DbConnection CreateConnection(string nameOrConnectionString)
        {
            return new MySqlConnection(ToMySql(nameOrConnectionString));
        }

        /// <summary>"Data Source=host[,port]" (also tcp:host, "." and "(local)"); a bare name is a database on the local server.
        /// Integrated security has no counterpart here, so a string without a user signs in as the stand-in's user.</summary>
        public static string ToMySql(string nameOrConnectionString)
        {
            var sql = new SqlConnectionStringBuilder(nameOrConnectionString.Contains("=") ? nameOrConnectionString : "Initial Catalog=" + nameOrConnectionString);
            var source = sql.DataSource.Trim();
            if (source.StartsWith("tcp:")) source = source.Substring(4);
            var parts = source.Split(',');
            var host = parts[0].Trim();
            if (host == "" || host == "." || host.StartsWith("(local)") || host.StartsWith(".\\")) host = "127.0.0.1";
            var my = new MySqlConnectionStringBuilder
            {
                Server = host,
                Port = parts.Length > 1 ? uint.Parse(parts[1].Trim()) : DefaultPort,
                Database = sql.InitialCatalog,
                UserID = sql.UserID == "" ? "garrofen" : sql.UserID,
                Password = sql.UserID == "" ? "garrofen" : sql.Password,
                PersistSecurityInfo = true,
                MaximumPoolSize = (uint)sql.MaxPoolSize,
                CharacterSet = "utf8mb4",
            };
            if (sql.ConnectTimeout != 15) my.ConnectionTimeout = (uint)sql.ConnectTimeout;
            my["commandinterceptors"] = typeof(SqlServerSessionInterceptor).FullName + "," + typeof(SqlServerSessionInterceptor).Assembly.GetName().Name;
            return my.ConnectionString;
        }
    }
}
