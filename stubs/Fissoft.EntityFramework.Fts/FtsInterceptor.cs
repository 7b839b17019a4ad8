// Stand-in for Fissoft.EntityFramework.Fts (not served here): only the members this project calls.
using System.Data.Common;
using System.Data.Entity.Infrastructure.Interception;

namespace Fissoft.EntityFramework.Fts
{
    /// <summary>
    /// Rewrites the parameters of a command that carry a full-text term. The database here (MariaDB) has no SQL Server
    /// full-text CONTAINS, so the term's words, without the quotes and prefix stars of the full-text syntax, stay in
    /// the LIKE that EF already sends for string.Contains: a word prefix search becomes a substring search.
    /// </summary>
    public class FtsInterceptor : IDbCommandInterceptor
    {
        private static void Rewrite(DbCommand command)
        {
            foreach (DbParameter parameter in command.Parameters)
            {
                if (!(parameter.Value is string value) || !value.Contains(FullTextSearchModelUtil.FullTextPrefix)) continue;
                parameter.Value = value.Replace(FullTextSearchModelUtil.FullTextPrefix, "").Replace("\"", "").Replace("*", "");
            }
        }

        public void ReaderExecuting(DbCommand command, DbCommandInterceptionContext<DbDataReader> interceptionContext) => Rewrite(command);
        public void ScalarExecuting(DbCommand command, DbCommandInterceptionContext<object> interceptionContext) => Rewrite(command);
        public void NonQueryExecuting(DbCommand command, DbCommandInterceptionContext<int> interceptionContext) => Rewrite(command);
        public void ReaderExecuted(DbCommand command, DbCommandInterceptionContext<DbDataReader> interceptionContext) { }
        public void ScalarExecuted(DbCommand command, DbCommandInterceptionContext<object> interceptionContext) { }
        public void NonQueryExecuted(DbCommand command, DbCommandInterceptionContext<int> interceptionContext) { }
    }
}
