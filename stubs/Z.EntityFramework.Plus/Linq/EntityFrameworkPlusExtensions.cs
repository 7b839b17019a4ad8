// Stand-in for Z.EntityFramework.Plus / Z.EntityFramework.Extensions (not served): the called members, done with Entity Framework 6 itself.
// The query operators live in System.Linq because the callers reach them with no other import.
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq.Expressions;
using Z.EntityFramework.Plus;

namespace System.Linq
{
    public static class EntityFrameworkPlusExtensions
    {
        /// <summary>Loads the navigation the lambda names (and those before it on its path) for the rows, each by a query of its own.</summary>
        public static IQueryable<T> IncludeOptimized<T, TProperty>(this IQueryable<T> query, Expression<Func<T, TProperty>> navigation)
        {
            var path = PathOf(navigation.Body);
            if (path.Contains(".") && !QueryIncludeOptimizedManager.AllowIncludeSubPath)
                throw new NotSupportedException("Include of the sub path '" + path + "' needs QueryIncludeOptimizedManager.AllowIncludeSubPath.");
            return QueryIncludeOptimizedParentQueryable<T>.With(query, path);
        }

        /// <summary>Loads the navigations of a dotted path ("Klant.Land") for the rows, each by a query of its own.</summary>
        public static IQueryable<T> IncludeOptimizedByPath<T>(this IQueryable<T> query, string navigationPath) =>
            QueryIncludeOptimizedParentQueryable<T>.With(query, navigationPath);

        /// <summary>Turns a => a.B.C or a => a.Bs.Select(b => b.C) into "B.C"; casts the compiler put in are skipped.</summary>
        private static string PathOf(Expression e)
        {
            switch (e)
            {
                case ParameterExpression _:
                    return "";
                case UnaryExpression u when u.NodeType == ExpressionType.Convert || u.NodeType == ExpressionType.ConvertChecked || u.NodeType == ExpressionType.TypeAs:
                    return PathOf(u.Operand);
                case MemberExpression m:
                    var owner = PathOf(m.Expression);
                    return owner.Length == 0 ? m.Member.Name : owner + "." + m.Member.Name;
                case MethodCallExpression c when c.Method.Name == "Select" && c.Arguments.Count == 2:
                    var inner = c.Arguments[1] is UnaryExpression q ? q.Operand : c.Arguments[1];
                    return PathOf(c.Arguments[0]) + "." + PathOf(((LambdaExpression)inner).Body);
                default:
                    throw new NotSupportedException("IncludeOptimized takes navigation paths only, not '" + e + "'.");
            }
        }

        /// <summary>The rows of the query, read once when first enumerated.</summary>
        public static QueryFutureEnumerable<T> Future<T>(this IQueryable<T> query) => new QueryFutureEnumerable<T>(query);

        /// <summary>The first row of the query (or default), read once when its Value is first read.</summary>
        public static QueryFutureValue<T> FutureValue<T>(this IQueryable<T> query) =>
            new QueryFutureValue<T>(query.FirstOrDefault, () => query.FirstOrDefaultAsync());

        public static QueryDeferred<T> DeferredFirst<T>(this IQueryable<T> query) =>
            new QueryDeferred<T>(query.First, () => query.FirstAsync());

        public static QueryDeferred<bool> DeferredAny<T>(this IQueryable<T> query) =>
            new QueryDeferred<bool>(query.Any, () => query.AnyAsync());

        /// <summary>
        /// Keeps the rows whose key is among <paramref name="keys"/>. A query of keys stays a subquery of the same
        /// statement; any other list is read once and sent as an IN list.
        /// </summary>
        public static IQueryable<T> WhereBulkContains<T, TKey>(this IQueryable<T> query, IEnumerable<TKey> keys, Expression<Func<T, TKey>> key)
        {
            Expression contains = keys is IQueryable<TKey> keyQuery
                ? Expression.Call(typeof(Queryable), nameof(Queryable.Contains), new[] { typeof(TKey) }, keyQuery.Expression, key.Body)
                : Expression.Call(typeof(Enumerable), nameof(Enumerable.Contains), new[] { typeof(TKey) }, Expression.Constant(keys.ToList()), key.Body);
            return query.Where(Expression.Lambda<Func<T, bool>>(contains, key.Parameters));
        }

        /// <summary>
        /// The same for a nullable key column matched against plain keys.
        /// </summary>
        public static IQueryable<T> WhereBulkContains<T, TKey>(this IQueryable<T> query, IEnumerable<TKey> keys, Expression<Func<T, TKey?>> key) where TKey : struct
        {
            IEnumerable<TKey?> nullableKeys = keys is IQueryable<TKey> keyQuery ? keyQuery.Select(k => (TKey?)k) : keys.Select(k => (TKey?)k);
            return query.WhereBulkContains(nullableKeys, key);
        }
    }
}
