using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Data.Entity.Core.Common;
using System.Data.Entity.Core.Common.CommandTrees;
using System.Data.Entity.Core.Metadata.Edm;
using System.Linq;
using System.Text.RegularExpressions;
using MySql.Data.MySqlClient;

namespace SqlServerStandIn
{
    /// <summary>
    /// The EF provider the App.config registers for MySql.Data.MySqlClient: MySql.Data.Entity's provider with SQL Server's
    /// rowversion added, and each database it creates gets the functions SQL Server has built in (Sql/Functions.sql). A rowversion column is created as binary(8) that triggers set to a new, rising value on every
    /// insert and update, so saves read it back and optimistic concurrency checks work as on SQL Server.
    /// </summary>
    public class MariaDbProviderServices : DbProviderServices
    {
        public static readonly MariaDbProviderServices Instance = new MariaDbProviderServices();
        static readonly DbProviderServices Inner = new MySqlProviderServices();

        static MariaDbProviderServices()
        {
            System.Data.Entity.Infrastructure.Interception.DbInterception.Add(new InvariantNumberInterceptor());
        }

        /// <summary>MySql.Data.Entity reads a changed row's computed columns back with the concurrency values it had before the
        /// update; the trigger has changed the rowversion by then, so that part of the read-back compares the key only.</summary>
        protected override DbCommandDefinition CreateDbCommandDefinition(DbProviderManifest providerManifest, DbCommandTree commandTree)
        {
            var definition = Inner.CreateCommandDefinition(providerManifest, commandTree);
            if (!(commandTree is DbUpdateCommandTree)) return definition;
            var command = definition.CreateCommand();
            var readBack = command.CommandText.IndexOf("row_count() > 0", StringComparison.Ordinal);
            if (readBack < 0) return definition;
            command.CommandText = command.CommandText.Substring(0, readBack) +
                Regex.Replace(command.CommandText.Substring(readBack), @"\s+AND\s+\(`[^`]+` = @gp\d+\)", "", RegexOptions.IgnoreCase);
            return CreateCommandDefinition(command);
        }

        protected override string GetDbProviderManifestToken(DbConnection connection)
        {
            return Inner.GetProviderManifestToken(connection);
        }

        protected override DbProviderManifest GetDbProviderManifest(string manifestToken)
        {
            return new MariaDbProviderManifest(Inner.GetProviderManifest(manifestToken));
        }

        protected override void SetDbParameterValue(DbParameter parameter, TypeUsage parameterType, object value)
        {
            Inner.SetParameterValue(parameter, parameterType, value);
        }

        protected override bool DbDatabaseExists(DbConnection connection, int? commandTimeout, StoreItemCollection storeItemCollection)
        {
            return Inner.DatabaseExists(connection, commandTimeout, storeItemCollection);
        }

        protected override void DbDeleteDatabase(DbConnection connection, int? commandTimeout, StoreItemCollection storeItemCollection)
        {
            Inner.DeleteDatabase(connection, commandTimeout, storeItemCollection);
        }

        protected override string DbCreateDatabaseScript(string providerManifestToken, StoreItemCollection storeItemCollection)
        {
            // National types would get utf8mb3 columns, whose name Connector/NET 6.9 does not know; plain ones take the utf8mb4 default.
            var script = Regex.Replace(Inner.CreateDatabaseScript(providerManifestToken, storeItemCollection), @"\bn(varchar|char)\b", "$1");
            // Long strings as text, so wide rows stay under MariaDB's 65535-byte row limit (SQL Server keeps them off-row).
            script = Regex.Replace(script, @"\bvarchar\s*\((\d+)\)", m => int.Parse(m.Groups[1].Value) > 768 ? "longtext" : m.Value);
            // SQL Server's datetime keeps about 3 ms, as getdate() gives it: UnitOfWork stamps DatumtijdLaatstGewijzigd with getdate()
            // and the program's change check compares the stamp it holds with the stored one, so the column keeps milliseconds too.
            script = Regex.Replace(script, @"\bdatetime\b(?!\s*\()", "datetime(3)");
            script = Regex.Replace(script, @"\b" + MariaDbProviderManifest.RowVersion + @"\b", "binary(8)");
            foreach (var set in storeItemCollection.GetItems<EntityContainer>().SelectMany(c => c.BaseEntitySets.OfType<EntitySet>()))
                foreach (var column in set.ElementType.Properties.Where(p => p.TypeName == MariaDbProviderManifest.RowVersion))
                    foreach (var when in new[] { "INSERT", "UPDATE" })
                        script += string.Format("\r\nCREATE TRIGGER `{0}_{1}_{2}` BEFORE {2} ON `{0}` FOR EACH ROW SET NEW.`{1}` = UNHEX(LPAD(HEX(UUID_SHORT()), 16, '0'));",
                            set.Table ?? set.Name, column.Name, when);
            return script;
        }

        protected override void DbCreateDatabase(DbConnection connection, int? commandTimeout, StoreItemCollection storeItemCollection)
        {
            var script = DbCreateDatabaseScript(GetProviderManifestToken(connection), storeItemCollection);
            var server = new MySqlConnectionStringBuilder(connection.ConnectionString);
            var database = server.Database;
            server.Database = "";
            using (var c = new MySqlConnection(server.ConnectionString))
            {
                c.Open();
                new MySqlCommand("CREATE DATABASE `" + database + "`", c).ExecuteNonQuery();
                c.ChangeDatabase(database);
                new MySqlScript(c, script).Execute();
                MariaDbSetup.RunScripts(c, "Functions.sql");
            }
        }

        public override object GetService(Type type, object key)
        {
            return Inner.GetService(type, key);
        }

        public override IEnumerable<object> GetServices(Type type, object key)
        {
            return Inner.GetServices(type, key);
        }
    }
}
