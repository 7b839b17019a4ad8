// Stand-in for Z.EntityFramework.Plus / Z.EntityFramework.Extensions (not served): the called members, done with Entity Framework 6 itself.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Linq.Expressions;
using System.Threading;
using System.Threading.Tasks;

namespace Z.EntityFramework.Plus
{
    /// <summary>
    /// A query with IncludeOptimized paths: it runs without them, then each navigation on each path is read by a query of
    /// its own over the same rows ("A.B": the A of those rows, then their A.B), and the context's relationship fix-up hangs
    /// the loaded rows onto the tracked ones. Operators that keep the element type keep the paths; others drop them, as
    /// Include's are dropped.
    /// </summary>
    public class QueryIncludeOptimizedParentQueryable<T> : IOrderedQueryable<T>, IDbAsyncEnumerable<T>
    {
        private readonly IQueryable<T> _query;
        private readonly QueryIncludeOptimizedProvider _provider;

        internal QueryIncludeOptimizedParentQueryable(IQueryable<T> query, QueryIncludeOptimizedProvider provider)
        {
            _query = query;
            _provider = provider;
        }

        /// <summary>The query with one more path; a query that has paths keeps them.</summary>
        internal static IQueryable<T> With(IQueryable<T> query, string path)
        {
            var withPaths = query as QueryIncludeOptimizedParentQueryable<T>;
            var inner = withPaths?._query ?? query;
            var paths = (withPaths?._provider.Paths ?? new string[0]).Concat(new[] { path }).ToArray();
            return new QueryIncludeOptimizedParentQueryable<T>(inner, new QueryIncludeOptimizedProvider(inner.Provider, typeof(T), paths));
        }

        public Type ElementType => typeof(T);
        public Expression Expression => _query.Expression;
        public IQueryProvider Provider => _provider;

        /// <summary>EF's Include(path) on this query (QueryableExtensions.Include looks for this method).</summary>
        public IQueryable<T> Include(string path) => new QueryIncludeOptimizedParentQueryable<T>(_query.Include(path), _provider);

        public IEnumerator<T> GetEnumerator()
        {
            var rows = _query.ToList();
            if (rows.Count > 0) _provider.Load(_query.Expression);
            return rows.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();

        public IDbAsyncEnumerator<T> GetAsyncEnumerator() => new Rows(this);
        IDbAsyncEnumerator IDbAsyncEnumerable.GetAsyncEnumerator() => GetAsyncEnumerator();

        /// <summary>Reads all rows and their paths on the first MoveNextAsync.</summary>
        private class Rows : IDbAsyncEnumerator<T>
        {
            private readonly QueryIncludeOptimizedParentQueryable<T> _owner;
            private List<T> _rows;
            private int _index = -1;
            public Rows(QueryIncludeOptimizedParentQueryable<T> owner) { _owner = owner; }

            public async Task<bool> MoveNextAsync(CancellationToken cancellationToken)
            {
                if (_rows == null)
                {
                    _rows = await _owner._query.ToListAsync(cancellationToken).ConfigureAwait(false);
                    if (_rows.Count > 0) await _owner._provider.LoadAsync(_owner._query.Expression, cancellationToken).ConfigureAwait(false);
                }
                return ++_index < _rows.Count;
            }

            public T Current => _rows[_index];
            object IDbAsyncEnumerator.Current => Current;
            public void Dispose() { }
        }
    }

    /// <summary>Runs the queries of a <see cref="QueryIncludeOptimizedParentQueryable{T}"/> on the EF provider beneath.</summary>
    internal class QueryIncludeOptimizedProvider : IDbAsyncQueryProvider
    {
        private static readonly string[] SingleRow = { "First", "FirstOrDefault", "Single", "SingleOrDefault" };
        private readonly IQueryProvider _inner;
        private readonly Type _root;
        internal readonly string[] Paths;

        public QueryIncludeOptimizedProvider(IQueryProvider inner, Type root, string[] paths)
        {
            _inner = inner;
            _root = root;
            Paths = paths;
        }

        public IQueryable<TElement> CreateQuery<TElement>(Expression expression)
        {
            var query = _inner.CreateQuery<TElement>(expression);
            return typeof(TElement) == _root ? new QueryIncludeOptimizedParentQueryable<TElement>(query, this) : query;
        }

        public IQueryable CreateQuery(Expression expression) =>
            (IQueryable)GetType().GetMethods().Single(m => m.Name == nameof(CreateQuery) && m.IsGenericMethod)
                .MakeGenericMethod(ElementOf(expression.Type)).Invoke(this, new object[] { expression });

        public TResult Execute<TResult>(Expression expression)
        {
            var result = _inner.Execute<TResult>(expression);
            var rows = RowsOf(expression, result);
            if (rows != null) Load(rows);
            return result;
        }

        public object Execute(Expression expression)
        {
            var result = _inner.Execute(expression);
            var rows = RowsOf(expression, result);
            if (rows != null) Load(rows);
            return result;
        }

        public async Task<TResult> ExecuteAsync<TResult>(Expression expression, CancellationToken cancellationToken)
        {
            var result = await ((IDbAsyncQueryProvider)_inner).ExecuteAsync<TResult>(expression, cancellationToken).ConfigureAwait(false);
            var rows = RowsOf(expression, result);
            if (rows != null) await LoadAsync(rows, cancellationToken).ConfigureAwait(false);
            return result;
        }

        public async Task<object> ExecuteAsync(Expression expression, CancellationToken cancellationToken)
        {
            var result = await ((IDbAsyncQueryProvider)_inner).ExecuteAsync(expression, cancellationToken).ConfigureAwait(false);
            var rows = RowsOf(expression, result);
            if (rows != null) await LoadAsync(rows, cancellationToken).ConfigureAwait(false);
            return result;
        }

        /// <summary>For a First/Single (with or without predicate) that found a row: the query of that row; else null.</summary>
        private Expression RowsOf(Expression expression, object result)
        {
            if (result == null || !(expression is MethodCallExpression call) || call.Method.DeclaringType != typeof(Queryable)
                || !SingleRow.Contains(call.Method.Name) || call.Type != _root)
                return null;
            var rows = call.Arguments[0];
            if (call.Arguments.Count == 2)
                rows = Expression.Call(typeof(Queryable), nameof(Queryable.Where), new[] { _root }, rows, call.Arguments[1]);
            return call.Method.Name.StartsWith("First")
                ? Expression.Call(typeof(Queryable), nameof(Queryable.Take), new[] { _root }, rows, Expression.Constant(1))
                : rows;
        }

        /// <summary>The queries that read the navigations of the paths for the rows: one per navigation, each once.</summary>
        private IEnumerable<IQueryable> Navigations(Expression rows)
        {
            var done = new HashSet<string>();
            foreach (var path in Paths)
            {
                var query = rows;
                var walked = "";
                foreach (var name in path.Split('.'))
                {
                    query = Step(query, name);
                    walked += "." + name;
                    if (done.Add(walked)) yield return _inner.CreateQuery(query);
                }
            }
        }

        internal void Load(Expression rows)
        {
            foreach (var query in Navigations(rows)) query.Load();
        }

        internal async Task LoadAsync(Expression rows, CancellationToken cancellationToken)
        {
            foreach (var query in Navigations(rows)) await query.LoadAsync(cancellationToken).ConfigureAwait(false);
        }

        /// <summary>rows.SelectMany(x => x.Name) for a collection, rows.Select(x => x.Name) for a single navigation.</summary>
        private static Expression Step(Expression rows, string name)
        {
            var type = ElementOf(rows.Type);
            var property = type.GetProperty(name) ?? throw new ArgumentException("'" + name + "' is not a navigation property of " + type.Name + ".");
            var x = Expression.Parameter(type, "x");
            var many = property.PropertyType == typeof(string) ? null : ElementOf(property.PropertyType, false);
            if (many == null)
                return Expression.Call(typeof(Queryable), nameof(Queryable.Select), new[] { type, property.PropertyType }, rows,
                    Expression.Quote(Expression.Lambda(Expression.Property(x, property), x)));
            var lambda = Expression.Lambda(typeof(Func<,>).MakeGenericType(type, typeof(IEnumerable<>).MakeGenericType(many)), Expression.Property(x, property), x);
            return Expression.Call(typeof(Queryable), nameof(Queryable.SelectMany), new[] { type, many }, rows, Expression.Quote(lambda));
        }

        /// <summary>T of a type that is or implements IEnumerable&lt;T&gt;.</summary>
        private static Type ElementOf(Type sequence, bool required = true)
        {
            var enumerable = new[] { sequence }.Concat(sequence.GetInterfaces())
                .FirstOrDefault(t => t.IsGenericType && t.GetGenericTypeDefinition() == typeof(IEnumerable<>));
            if (enumerable == null && required) throw new ArgumentException(sequence + " is not a sequence.");
            return enumerable?.GetGenericArguments()[0];
        }
    }
}
