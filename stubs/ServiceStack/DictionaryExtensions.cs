// Stand-in for ServiceStack: the dictionary extension this project calls (018 StandardConnectionString).
using System.Collections.Generic;

namespace ServiceStack
{
    public static class DictionaryExtensions
    {
        /// <summary>The value stored under key, or default(TValue) when the key is absent.</summary>
        public static TValue GetValueOrDefault<TValue, TKey>(this Dictionary<TKey, TValue> dictionary, TKey key)
            => dictionary.TryGetValue(key, out var value) ? value : default(TValue);
    }
}
