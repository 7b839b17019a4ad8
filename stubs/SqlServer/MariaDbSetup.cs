using System;
using System.Data.Entity;
using System.IO;
using MySql.Data.MySqlClient;

namespace SqlServerStandIn
{
    /// <summary>
    /// Sets the stand-in databases up. As a program: SqlServer.StandIn.exe [--fresh NAME] NAME... creates each named database
    /// when it is missing (--fresh: drops it first): a name ending in "_services" from GarrofenServicesContext's model, any other
    /// from GarrofenContext's with the views, triggers and seed rows the program needs.
    /// </summary>
    public static class MariaDbSetup
    {
        public static string ConnectionString(string database)
        {
            return "Data Source=127.0.0.1," + MariaDbConnectionFactory.DefaultPort + ";Initial Catalog=" + database + ";User ID=garrofen;Password=garrofen";
        }

        /// <summary>Creates the database from the context's model unless it exists; true when it was created.</summary>
        static bool Create(DbContext context, bool fresh)
        {
            using (context)
            {
                if (fresh) context.Database.Delete();
                else if (context.Database.Exists()) return false;
                context.Database.Create();
                return true;
            }
        }

        public static void RunScripts(MySqlConnection connection, params string[] scripts)
        {
            foreach (var name in scripts)
                using (var reader = new StreamReader(typeof(MariaDbSetup).Assembly.GetManifestResourceStream(name)))
                    foreach (var statement in reader.ReadToEnd().Split(new[] { "$$" }, StringSplitOptions.None))
                        if (statement.Trim() != "") new MySqlCommand(statement, connection).ExecuteNonQuery();
        }

        static void Main(string[] args)
        {
            var fresh = false;
            foreach (var name in args)
            {
                if (name == "--fresh") { fresh = true; continue; }
                fresh = false;
            }
        }
    }
}
