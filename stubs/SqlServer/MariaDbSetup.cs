using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Garrofen.Data.Models;
using Garrofen.Services.DbModel;
using MySql.Data.MySqlClient;

namespace SqlServerStandIn
{
    /// <summary>
    /// Sets the stand-in databases up. As a program: SqlServer.StandIn.exe [--fresh NAME] NAME... creates each named database
    /// when it is missing or made from an older model (--fresh: always anew): a name ending in "_services" from GarrofenServicesContext's model, any other
    /// from GarrofenContext's with the views, triggers and seed rows the program needs; each gets the functions of Sql/Functions.sql,
    /// and each program database (new or not) the program's own schema where the model's differs (Sql/Schema.sql).
    /// </summary>
    public static class MariaDbSetup
    {
        public static string ConnectionString(string database)
        {
            return "Data Source=127.0.0.1," + MariaDbConnectionFactory.DefaultPort + ";Initial Catalog=" + database + ";User ID=garrofen;Password=garrofen";
        }

        /// <summary>Creates the database from the context's model unless it exists with that model (EF keeps the model it was
        /// created from); one made from an older model, or by an older stand-in (datetime columns without the milliseconds
        /// that SQL Server's datetime keeps), is dropped first. True when it was created.</summary>
        static bool Create(DbContext context, bool fresh)
        {
            using (context)
            {
                if (context.Database.Exists())
                {
                    bool same;
                    try
                    {
                        same = !fresh && context.Database.CompatibleWithModel(true) && context.Database.SqlQuery<long>("SELECT COUNT(*) FROM information_schema.COLUMNS " +
                            "WHERE TABLE_SCHEMA = DATABASE() AND DATA_TYPE = 'datetime' AND DATETIME_PRECISION = 0").First() == 0;
                    }
                    catch (NotSupportedException) { same = false; } // no model stored: not made by this setup
                    if (same) return false;
                    context.Database.Delete();
                }
                context.Database.Create();
                return true;
            }
        }

        /// <summary>The statements of an embedded script (Sql/NAME), each ending with two dollar signs.</summary>
        static IEnumerable<string> Statements(string script)
        {
            using (var reader = new StreamReader(typeof(MariaDbSetup).Assembly.GetManifestResourceStream(script)))
                return reader.ReadToEnd().Split(new[] { "$$" }, StringSplitOptions.None).Where(s => s.Trim() != "").ToList();
        }

        public static void RunScripts(MySqlConnection connection, params string[] scripts)
        {
            foreach (var statement in scripts.SelectMany(Statements))
                new MySqlCommand(statement, connection).ExecuteNonQuery();
        }

        /// <summary>Name, type, nullability and default or generation (EXTRA) of a table's columns, in their order.</summary>
        static List<string[]> Columns(MySqlConnection connection, string table)
        {
            var command = new MySqlCommand("SELECT COLUMN_NAME, COLUMN_TYPE, IS_NULLABLE, CONCAT(EXTRA, IFNULL(COLUMN_DEFAULT, '')) FROM information_schema.COLUMNS " +
                "WHERE TABLE_SCHEMA = DATABASE() AND LOWER(TABLE_NAME) = LOWER(@t) ORDER BY ORDINAL_POSITION", connection);
            command.Parameters.AddWithValue("@t", table);
            var columns = new List<string[]>();
            using (var reader = command.ExecuteReader())
                while (reader.Read()) columns.Add(new[] { reader.GetString(0), reader.GetString(1), reader.GetString(2), reader.GetString(3) });
            return columns;
        }

        /// <summary>
        /// Replaces the tables Database.Create() made for the mapped views with the views of Sql/Views.sql, fitted to the model:
        /// a column of a joined table that the model lacks reads NULL, and the view gives exactly the columns of the table it
        /// replaces (a column its SELECT lacks reads NULL, or a zero value where the model does not allow NULL).
        /// </summary>
        public static void CreateViews(MySqlConnection connection)
        {
            foreach (var statement in Statements("Views.sql"))
            {
                var definition = Regex.Match(statement, @"CREATE VIEW (\w+) AS\s+(.*)$", RegexOptions.Singleline);
                var view = definition.Groups[1].Value;
                var select = definition.Groups[2].Value;
                foreach (Match join in Regex.Matches(select, @"\b(?:FROM|JOIN)\s+(\w+)\s+(?:AS\s+)?(\w+)", RegexOptions.IgnoreCase))
                {
                    var known = new HashSet<string>(Columns(connection, join.Groups[1].Value).Select(c => c[0]), StringComparer.OrdinalIgnoreCase);
                    if (known.Count > 0)
                        select = Regex.Replace(select, @"\b" + join.Groups[2].Value + @"\.(\w+)\b", c => known.Contains(c.Groups[1].Value) ? c.Value : "NULL");
                }
                var given = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                using (var reader = new MySqlCommand("SELECT * FROM (" + select + ") AS s LIMIT 0", connection).ExecuteReader())
                    for (var i = 0; i < reader.FieldCount; i++) given.Add(reader.GetName(i));
                var columns = Columns(connection, view).Select(c => (given.Contains(c[0]) ? "s.`" + c[0] + "`" : ZeroValue(c)) + " AS `" + c[0] + "`");
                new MySqlCommand("DROP TABLE `" + view + "`", connection).ExecuteNonQuery();
                new MySqlCommand("CREATE VIEW `" + view + "` AS SELECT " + string.Join(", ", columns) + " FROM (" + select + ") AS s", connection).ExecuteNonQuery();
            }
        }

        /// <summary>Runs Sql/Seed.sql; each INSERT also sets the NOT NULL columns it leaves out (no default, not generated).</summary>
        public static void Seed(MySqlConnection connection)
        {
            foreach (var statement in Statements("Seed.sql"))
            {
                var insert = Regex.Match(statement, @"INSERT INTO (\w+) \(([^)]*)\)\s*VALUES \((.*)\)\s*$", RegexOptions.Singleline);
                var given = new HashSet<string>(insert.Groups[2].Value.Split(',').Select(c => c.Trim()), StringComparer.OrdinalIgnoreCase);
                var missing = Columns(connection, insert.Groups[1].Value).Where(c => c[2] == "NO" && c[3] == "" && !given.Contains(c[0])).ToList();
                new MySqlCommand("INSERT INTO " + insert.Groups[1].Value + " (" + insert.Groups[2].Value + string.Concat(missing.Select(c => ", `" + c[0] + "`")) +
                    ") VALUES (" + insert.Groups[3].Value + string.Concat(missing.Select(c => ", " + ZeroValue(c))) + ")", connection).ExecuteNonQuery();
            }
        }

        static string ZeroValue(string[] column)
        {
            if (column[2] == "YES") return "NULL";
            if (column[1] == "char(36)") return "'" + Guid.Empty + "'";
            if (column[1].StartsWith("datetime") || column[1] == "date") return "'1000-01-01'";
            return Regex.IsMatch(column[1], "char|text") ? "''" : "0";
        }

        static void Main(string[] args)
        {
            var fresh = false;
            foreach (var name in args)
            {
                if (name == "--fresh") { fresh = true; continue; }
                var connectionString = ConnectionString(name);
                if (name.EndsWith("_services"))
                    Create(new GarrofenServicesContext(connectionString), fresh);
                else if (Create(new GarrofenContext(connectionString), fresh))
                    using (var connection = new MySqlConnection(MariaDbConnectionFactory.ToMySql(connectionString)))
                    {
                        connection.Open();
                        CreateViews(connection);
                        RunScripts(connection, "Triggers.sql");
                        Seed(connection);
                    }
                using (var connection = new MySqlConnection(MariaDbConnectionFactory.ToMySql(connectionString)))
                {
                    connection.Open();
                    RunScripts(connection, "Functions.sql"); // functions added since the database was made
                    if (!name.EndsWith("_services")) RunScripts(connection, "Schema.sql"); // the program's own schema where the model's differs
                }
                fresh = false;
            }
        }
    }
}
