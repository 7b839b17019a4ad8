using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Shared
{
    public static class EnumerableExtensions
    {
        /// <summary>
        /// Keeps the first item of every group that the given test calls equal, in source order.
        /// </summary>
        public static IEnumerable<T> Distinct<T>(this IEnumerable<T> source, Func<T, T, bool> equals)
        {
            var kept = new List<T>();
            foreach (var item in source)
            {
                if (!kept.Any(k => equals(k, item)))
                    kept.Add(item);
            }
            return kept;
        }
    }
}
