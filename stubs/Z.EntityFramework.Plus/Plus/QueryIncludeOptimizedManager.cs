// Stand-in for Z.EntityFramework.Plus / Z.EntityFramework.Extensions (not served): the called members, done with Entity Framework 6 itself.
namespace Z.EntityFramework.Plus
{
    public static class QueryIncludeOptimizedManager
    {
        /// <summary>Lets IncludeOptimized take paths through nested navigations (a => a.B.C, a => a.Bs.Select(b => b.C)).</summary>
        public static bool AllowIncludeSubPath { get; set; }
    }
}
