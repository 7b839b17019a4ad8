// Stand-in for Z.EntityFramework.Plus / Z.EntityFramework.Extensions (not served): the called members, done with Entity Framework 6 itself.
using System;
using System.Threading.Tasks;

namespace Z.EntityFramework.Plus
{
    /// <summary>A single value that is computed on the first read of <see cref="Value"/> and kept.</summary>
    public class QueryFutureValue<T>
    {
        private readonly Func<T> _run;
        private readonly Func<Task<T>> _runAsync;
        private bool _done;
        private T _value;
        public QueryFutureValue(Func<T> run, Func<Task<T>> runAsync) { _run = run; _runAsync = runAsync; }

        public T Value
        {
            get
            {
                if (!_done) { _value = _run(); _done = true; }
                return _value;
            }
        }
        public async Task<T> ValueAsync()
        {
            if (!_done) { _value = await _runAsync().ConfigureAwait(false); _done = true; }
            return _value;
        }
        public static implicit operator T(QueryFutureValue<T> future) => future.Value;
    }
}
