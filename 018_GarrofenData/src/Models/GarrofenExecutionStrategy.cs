/*
 * Entity Framework retry policy for SQL Server that widens SqlAzureExecutionStrategy: Win32,
 * InvalidOperation and timeout exceptions, and messages about failed logins or underlying provider
 * failures, are retried outright. A SqlException is retried only when one of its errors has a
 * number in the listed set and is otherwise refused without asking the base policy; all remaining
 * exceptions fall through to the base class. MyConfiguration installs it with five retries and a
 * five-second maximum delay.
 */
using System;
using System.ComponentModel;
using System.Data.Entity;
using System.Data.Entity.SqlServer;
using System.Data.SqlClient;
using System.Linq;

namespace Garrofen.Data.Models
{
    public class GarrofenExecutionStrategy : SqlAzureExecutionStrategy
    {
        public GarrofenExecutionStrategy() { }

        public GarrofenExecutionStrategy(int maxRetryCount, TimeSpan maxDelay) : base(maxRetryCount, maxDelay){ }

        protected override bool ShouldRetryOn(Exception exception)
        {

            if (exception is Win32Exception) return true;

            if (exception is InvalidOperationException) return true;

            if (exception is System.TimeoutException) return true;

            // These message checks run before the type checks below, so any exception type whose
            // text matches is retried.
            if (exception.Message.Contains("Login failed for user")) return true;
            if (exception.Message.Contains("The underlying provider failed")) return true;
            var sqlException = exception as SqlException;

            if (sqlException != null)
            {
                foreach (SqlError error in sqlException.Errors)
                {
                    switch (error.Number)
                    {
                        case 20:
                        case 64:
                        case 121:
                        case 233:
                        case 1205:
                        case 10053:
                        case 10054:
                        case 10060:
                        case 10928:
                        case 10929:
                        case 40197:
                        case 40501:
                        case 40613:
                        case 41301:
                        case 41302:
                        case 41305:
                        case 41325:
                        case 41839:
                        case 49918:
                        case 49919:
                        case 49920:
                            return true;
                    }

                }

                // A SqlException with no listed number stops here, so the base class's own
                // transient-error list is never consulted for it.
                return false;
            }

            return base.ShouldRetryOn(exception);
        }
    }
}
