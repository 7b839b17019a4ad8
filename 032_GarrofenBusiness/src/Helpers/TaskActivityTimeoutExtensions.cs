using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// Awaits a task for at most totalMilliseconds and throws a TimeoutException when it is not done
    /// by then. A task gives no sign of activity, so only the total bound is kept.
    /// </summary>
    public static class TaskActivityTimeoutExtensions
    {
        public static async Task WithActivityTimeout(this Task task, int totalMilliseconds, int activityMilliseconds)
        {
            if (await Task.WhenAny(task, Task.Delay(totalMilliseconds)) != task)
                throw new TimeoutException();
            await task;
        }

        public static async Task<T> WithActivityTimeout<T>(this Task<T> task, int totalMilliseconds, int activityMilliseconds)
        {
            await ((Task)task).WithActivityTimeout(totalMilliseconds, activityMilliseconds);
            return task.Result;
        }
    }
}
