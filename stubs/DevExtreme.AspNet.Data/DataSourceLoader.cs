// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Linq.Expressions;
using DevExtreme.AspNet.Data.ResponseModel;

namespace DevExtreme.AspNet.Data
{
    /// <summary>
    /// Applies the options to the query: filter and sort (group selectors first) in the query itself; without groups
    /// also Skip/Take there; with groups the sorted rows are grouped in memory and Skip/Take apply to the top groups.
    /// </summary>
    public static class DataSourceLoader
    {
        public static LoadResult Load<T>(IQueryable<T> source, DataSourceLoadOptionsBase options)
        {
            var query = source;
            if (options.Filter != null && options.Filter.Count > 0) query = query.Where(FilterCompiler.Compile<T>(options.Filter));
            if (options.IsCountQuery) return new LoadResult { totalCount = query.Count() };

            var groups = options.Group ?? new GroupingInfo[0];
            var sorts = groups.Cast<SortingInfo>().Concat(options.Sort ?? new SortingInfo[0]).ToList();
            for (var i = 0; i < sorts.Count; i++) query = OrderBy(query, sorts[i], i == 0);

            if (groups.Length == 0)
            {
                if (options.Skip > 0) query = query.Skip(options.Skip);
                if (options.Take > 0) query = query.Take(options.Take);
                return new LoadResult { data = query.ToList() };
            }
            IEnumerable<Group> top = GroupRows(query.ToList().Cast<object>().ToList(), typeof(T), groups, 0);
            var groupCount = top.Count();
            if (options.Skip > 0) top = top.Skip(options.Skip);
            if (options.Take > 0) top = top.Take(options.Take);
            // groupCount is filled whenever groups are requested, counted before Skip/Take;
            // DevExtreme fills it only when RequireGroupCount is set.
            return new LoadResult { data = top.ToList(), groupCount = groupCount };
        }

        private static IQueryable<T> OrderBy<T>(IQueryable<T> query, SortingInfo sort, bool first)
        {
            var p = Expression.Parameter(typeof(T), "obj");
            var key = FilterCompiler.Access(p, sort.Selector);
            var method = (first ? "OrderBy" : "ThenBy") + (sort.Desc ? "Descending" : "");
            return query.Provider.CreateQuery<T>(Expression.Call(typeof(Queryable), method, new[] { typeof(T), key.Type },
                query.Expression, Expression.Quote(Expression.Lambda(key, p))));
        }

        private static List<Group> GroupRows(List<object> rows, Type type, GroupingInfo[] groups, int level)
        {
            var g = groups[level];
            var p = Expression.Parameter(typeof(object), "obj");
            var getter = Expression.Lambda<Func<object, object>>(
                Expression.Convert(FilterCompiler.Access(Expression.Convert(p, type), g.Selector), typeof(object)), p).Compile();
            return rows.GroupBy(r => KeyOf(getter(r), g.GroupInterval)).Select(rowsOfKey =>
            {
                var list = rowsOfKey.ToList();
                IList items = level + 1 < groups.Length ? (IList)GroupRows(list, type, groups, level + 1) : list;
                return new Group { key = rowsOfKey.Key, count = list.Count, items = g.IsExpanded == false ? null : items };
            }).ToList();
        }

        private static object KeyOf(object value, string interval)
        {
            if (value == null || string.IsNullOrEmpty(interval)) return value;
            if (value is DateTime d)
            {
                // Only these six date intervals are mapped; others such as "minute" or "second"
                // fall through to decimal.Parse, while DevExtreme also groups dates by minute and
                // second.
                switch (interval.ToLowerInvariant())
                {
                    case "year": return d.Year;
                    case "quarter": return (d.Month + 2) / 3;
                    case "month": return d.Month;
                    case "day": return d.Day;
                    case "dayofweek": return (int)d.DayOfWeek;
                    case "hour": return d.Hour;
                }
            }
            var size = decimal.Parse(interval, CultureInfo.InvariantCulture);
            var number = Convert.ToDecimal(value, CultureInfo.InvariantCulture);
            return Math.Floor(number / size) * size;
        }
    }
}
