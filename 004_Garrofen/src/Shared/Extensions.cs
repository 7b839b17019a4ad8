using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Shared;

public static class Extensions
{
    /// <summary>
    /// Extension method. Looks for all possible combinations of the source list, and returns them
    /// as sublists into a larger list.
    /// </summary>
    /// <typeparam name="T">The source list generic format.</typeparam>
    /// <param name="list">The source list.</param>
    /// <returns>A List of Lists of unique combinations of the original list.</returns>
    public static IEnumerable<IEnumerable<T>> GetPowerSet<T>(this IList<T> list)
    {
        // 1 << Count builds 2^n subsets, including the empty one. It needs Count below 31, because
        // the shift wraps after that.
        return from m in Enumerable.Range(0, 1 << list.Count)
               select
                   from i in Enumerable.Range(0, list.Count)
                   where (m & (1 << i)) != 0
                   select list[i];
    }

    /// <summary>
    /// Returns true only while fewer than numberOfItems ranges match. If numberOfItems is 0 or
    /// less, it returns false on the first range, but an empty set still returns true.
    /// </summary>
    public static bool NotMoreThanNumberOfItems(this HashSet<Range> currentranges, Func<Range, bool> condition, int numberOfItems)
    {
        int count = 0;
        foreach (var range in currentranges)
        {
            if (condition(range))
            {
                count++;
            }
            // This check runs after every range, even non-matching ones, so the loop stops as soon
            // as the limit is reached.
            if (count >= numberOfItems)
            {
                return false;
            }
        }

        return true;
    }
}
