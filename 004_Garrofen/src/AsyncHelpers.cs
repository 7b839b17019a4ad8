/*
 * Blocks the calling thread on an async delegate: StartNew runs it on the default thread-pool
 * scheduler, Unwrap exposes the inner task, and GetResult waits and rethrows its first exception
 * unwrapped.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

public static class AsyncHelpers
{
    private static readonly TaskFactory _taskFactory = new TaskFactory(
        CancellationToken.None,
        TaskCreationOptions.None,
        TaskContinuationOptions.None,
        TaskScheduler.Default);

    public static void RunSync(Func<Task> task)
    {
        _taskFactory.StartNew(task).Unwrap().GetAwaiter().GetResult();
    }

    public static TResult RunSync<TResult>(Func<Task<TResult>> task)
    {
        return _taskFactory.StartNew(task).Unwrap().GetAwaiter().GetResult();
    }
}
