// Stand-in for Z.EntityFramework.Plus / Z.EntityFramework.Extensions (not served): the called members, done with Entity Framework 6 itself.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Z.EntityFramework.Plus
{
    /// <summary>A query that runs once, when its rows are first read; later reads give the same rows.</summary>
    public class QueryFutureEnumerable<T> : IEnumerable<T>
    {
        private readonly IQueryable<T> _query;
        private List<T> _rows;
        public QueryFutureEnumerable(IQueryable<T> query) { _query = query; }

        public List<T> ToList() => new List<T>(_rows ?? (_rows = _query.ToList()));
        public T[] ToArray() => (_rows ?? (_rows = _query.ToList())).ToArray();
        public async Task<List<T>> ToListAsync()
        {
            if (_rows == null) _rows = await _query.ToListAsync().ConfigureAwait(false);
            return new List<T>(_rows);
        }
        public async Task<T[]> ToArrayAsync() => (await ToListAsync().ConfigureAwait(false)).ToArray();
        public IEnumerator<T> GetEnumerator() => (_rows ?? (_rows = _query.ToList())).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
