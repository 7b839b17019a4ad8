// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace DevExtreme.AspNet.Data.Helpers
{
    public static class EnumerableDynamic
    {
        public static List<dynamic> ToListDynamic(IEnumerable source) => source?.Cast<object>().ToList() ?? new List<object>();
    }
}
