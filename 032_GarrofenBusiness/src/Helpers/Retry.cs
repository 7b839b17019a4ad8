/*
 * Runs an action through a Polly policy that catches any exception, waits a fixed interval and
 * tries again. Once the retries are used up, the last exception is rethrown.
 */
using Polly;
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Helpers
{
    public static class Retry
    {
        public static void Do( Action action, TimeSpan retryInterval, int retryCount = 3 )
        {

            // retryCount counts retries, not attempts: the default of 3 allows up to four
            // executions, with retryInterval between each pair.
            Policy
                .Handle<Exception>()
                .WaitAndRetry( retryCount, retryAttempt => retryInterval )
                .Execute( action );
        }

        public static Task DoAsync( Func<Task> action, TimeSpan retryInterval, int retryCount = 3 )
        {
            return Policy
                .Handle<Exception>()
                .WaitAndRetryAsync( retryCount, retryAttempt => retryInterval )
                .ExecuteAsync( action );
        }

    }
}
