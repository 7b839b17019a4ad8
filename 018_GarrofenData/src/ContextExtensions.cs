/*
 * Extension helpers for Entity Framework 6 contexts on SQL Server: reading an entity's table name
 * out of generated SQL, and deleting rows by ID in batches. Both find the table name by running a
 * regular expression over the SQL text the framework generates, so both depend on its "FROM ...
 * AS" layout.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Text.RegularExpressions;

namespace Garrofen.Data
{
    /// <summary>
    /// Helper class to work with SQLServer
    /// </summary>
    public static class ContextExtensions
    {
        /// <summary>
        /// Gets the table name of an entity type from the Sql statement of a DbContext/ObjectContext
        /// </summary>
        public static string GetTableName<T>(this DbContext context) where T : class
        {
            return ((IObjectContextAdapter)context).ObjectContext.GetTableName<T>();
        }

        /// <summary>
        /// Gets the table name of an entity type from the Sql statement of a DbContext/ObjectContext
        /// </summary>
        public static string GetTableName<T>(this System.Data.Entity.Core.Objects.ObjectContext context) where T : class
        {
            var sql = ((System.Data.Entity.Core.Objects.ObjectQuery)context.CreateObjectSet<T>()).ToTraceString();
            var regex = new Regex("FROM (?<table>.*) AS");
            var match = regex.Match(sql);

            // An unmatched pattern gives an empty group value here, not null.
            string table = match.Groups["table"].Value;
            return table;
        }


        public static void BulkDelete<TContext, TEntity>( this TContext ctx, Func<TContext, IQueryable<TEntity>> deleteQuery, List<int> Ids)

          where TContext : DbContext
        {
                Regex fromRegex = new Regex(@"(?:FROM|JOIN)\s+(\[\w+\]\.\[\w+\])\s+AS");

                string sql = deleteQuery(ctx).ToString();
                // The first distinct FROM or JOIN target, such as [schema].[table], becomes the
                // table for every batch; only the query's SQL text is used, never its WHERE
                // filter.
                string tableName = fromRegex.Matches(sql).Cast<Match>()
                    .Select(m => m.Result("$1"))
                    .Distinct()
                    .First();

                int maxAttempts = 500;
                Exception lastEx = null;

            // Sends batches of 500 against a fixed ID column and removes each sent batch from the
            // caller's list, so 1200 IDs take three statements (500, 500, 200) and leave Ids
            // empty; a failed batch stays at the front and is tried again on the next pass.
            while (Ids.Any() && maxAttempts-- > 0)
            {
                try
                {
                    var delQuery = $"DELETE FROM {tableName} WHERE ID IN ({string.Join(",", Ids.Take(500))})";

                    ctx.Database.ExecuteSqlCommand(delQuery);


                    Ids.RemoveRange(0, Math.Min(500, Ids.Count));
                }
                catch (Exception ex)
                {
                    lastEx = ex;
                }
            }

            // The last error is rethrown only when all 500 passes are used up, so a failure
            // followed by later success is not reported.
            if (maxAttempts <= 0 && lastEx != null)
            {
                throw lastEx;
            }
        }
    }
}
