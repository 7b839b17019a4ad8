// Stand-in for Z.EntityFramework.Plus / Z.EntityFramework.Extensions (not served): the called members, done with Entity Framework 6 itself.
using System;
using System.Threading.Tasks;

namespace Z.EntityFramework.Plus
{
    /// <summary>An immediate query operator (First, Any...) held back until it is executed.</summary>
    public class QueryDeferred<T>
    {
        private readonly Func<T> _run;
        private readonly Func<Task<T>> _runAsync;
        public QueryDeferred(Func<T> run, Func<Task<T>> runAsync) { _run = run; _runAsync = runAsync; }
        public T Execute() => _run();
        public Task<T> ExecuteAsync() => _runAsync();
        public QueryFutureValue<T> FutureValue() => new QueryFutureValue<T>(_run, _runAsync);
    }
}
