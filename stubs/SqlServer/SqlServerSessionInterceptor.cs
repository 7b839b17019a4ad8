using System.Text.RegularExpressions;
using MySql.Data.MySqlClient;

namespace SqlServerStandIn
{
    /// <summary>
    /// Connector/NET command interceptor: SQL Server session options that MariaDB does not know
    /// (GarrofenContext and GarrofenServicesContext run "SET ARITHABORT ON;" on every open) succeed without reaching the server.
    /// </summary>
    public class SqlServerSessionInterceptor : BaseCommandInterceptor
    {
        static readonly Regex SessionOption = new Regex(@"^\s*SET\s+ARITHABORT\s+(ON|OFF)\s*;?\s*$", RegexOptions.IgnoreCase);

        public override bool ExecuteNonQuery(string sql, ref int returnValue)
        {
            if (!SessionOption.IsMatch(sql)) return false;
            returnValue = 0;
            return true;
        }
    }
}
