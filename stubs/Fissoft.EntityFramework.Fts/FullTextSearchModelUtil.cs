// Stand-in for Fissoft.EntityFramework.Fts (not served here): only the members this project calls.
namespace Fissoft.EntityFramework.Fts
{
    public static class FullTextSearchModelUtil
    {
        /// <summary>Marks a value so that FtsInterceptor knows a string Contains with it is a full-text search.</summary>
        public const string FullTextPrefix = "-FTSPREFIX-";

        /// <summary>A full-text search term (e.g. "\"word*\"") to pass to string.Contains in a query.</summary>
        public static string Contains(string search, bool isFreeText = false) => FullTextPrefix + search;
    }
}
