/*
 * Adds cache helpers over ServiceStack's ICacheClient that store values as-is in an in-process
 * MemoryCacheClient, but for any other client serialize them to UTF-8 JSON, LZ4-compress them and
 * store them under a key suffixed with "_compressed" and the current local date. TryGet, TrySet,
 * TryAdd and TryRemove all build that same suffixed key, so a value is only found on the day it
 * was written. Failures in the compressed path are swallowed and become misses or no-ops. The
 * ReturnFromCache and GetOrAdd helpers build read-through caching on top of TryGet and TryAdd.
 */
using Garrofen.Business.Handlers;
using K4os.Compression.LZ4;
using ServiceStack;
using ServiceStack.Caching;
using System;
using System.Collections.Generic;
using System.Text;
using System.Threading.Tasks;

namespace Garrofen.Business.Helpers
{
    public static class CacheExtensions
    {
        public static byte[] ObjectToByteArray<T>(T obj)
        {
            // SkipDateTimeConversion is set here and in ByteArrayToObject so DateTime values keep
            // the same form on both the write and read sides.
            var srz = new ServiceStack.Text.Config();
            srz.SkipDateTimeConversion = true;
            using (ServiceStack.Text.JsConfig.With(srz))
            {
                return Encoding.UTF8.GetBytes(obj.ToJson());
            }

        }

        public static T ByteArrayToObject<T>(byte[] arrBytes)
        {
            var srz = new ServiceStack.Text.Config();
            srz.SkipDateTimeConversion = true;
            using (ServiceStack.Text.JsConfig.With(srz))
            {
                var str = Encoding.UTF8.GetString(arrBytes) as string;
                // The cast through object only lets the generic result be returned as T; FromJson
                // already yields T.
                var t = (T)(object)str.FromJson<T>();
                return t;
            }
        }

        public static bool TryRemove(this ICacheClient client, string key)
        {
            // The memory client holds plain objects under the bare key, so nothing was compressed
            // or date-suffixed for it.
            if (client is MemoryCacheClient)
            {
                return client.Remove(key);
            }
            try
            {
                // The suffix is the date as eight digits (year, month, day), so the key must match
                // what TrySet or TryAdd produced on the same day.
                return client.Remove(key + "_compressed" + DateTime.Now.ToString("yyyyMMdd"));
            }
            catch
            {
                return false;
            }

        }
        public static T TryGet<T>(this ICacheClient client, string key)
           where T : class
        {
            if (client is MemoryCacheClient)
            {
                return client.Get<T>(key);
            }
            try
            {
                // A missing entry, or one from an earlier day, returns null here and is reported
                // as a miss.
                var dataCompressed = client.Get<CompressedData>(key + "_compressed" + DateTime.Now.ToString("yyyyMMdd"));

                if (dataCompressed == null)
                {
                    return default(T);
                }

                var unpickled = LZ4Pickler.Unpickle(dataCompressed.Data);
                return (ByteArrayToObject<T>(unpickled));
            }
            catch (Exception ex)
            {
                return default(T);
            }




        }
        /// <summary>
        /// Wraps the LZ4 bytes so the cache stores one object holding the byte array; the
        /// parameterless constructor lets it be created when read back.
        /// </summary>
        private class CompressedData
        {
            public CompressedData()
            {
            }
            public CompressedData(byte[] data)
            {
                Data = data;
            }

            public byte[] Data { get; private set; }
        }
        public static void TrySet<T>(this ICacheClient client, string key, T value, TimeSpan expiresIn)
        {
            if (client is MemoryCacheClient)
            {
                client.Set(key, value, expiresIn);
                return;
            }
            try
            {
                var result = ObjectToByteArray(value);
                // The fastest LZ4 level trades compression ratio for speed on every write.
                var compressed = LZ4Pickler.Pickle(result, LZ4Level.L00_FAST);
                var finalCompressed = new CompressedData(compressed);
                client.Set(key + "_compressed" + DateTime.Now.ToString("yyyyMMdd"), finalCompressed, expiresIn);
            }
            catch
            {
            }



        }
        public static void TryAdd<T>(this ICacheClient client, string key, T values, TimeSpan expiresIn)
        {
            if (client is MemoryCacheClient)
            {
                client.Add(key, values, expiresIn);
                return;
            }
            try
            {
                var result = ObjectToByteArray(values);
                var compressed = LZ4Pickler.Pickle(result, LZ4Level.L00_FAST);
                var finalCompressed = new CompressedData(compressed);
                client.Add(key + "_compressed" + DateTime.Now.ToString("yyyyMMdd"), finalCompressed, expiresIn);
            }
            catch
            {
            }



        }
        /// <summary>
        /// Caches a list together with a string built from datesChanged. On a miss or a changed
        /// string, action gets the previous string and items (both null on a miss), so it can
        /// rebuild or update them. The result is stored for 24 hours.
        /// </summary>
        public static List<T> GetOrAddWithDateChanged<T>(this ICacheClient cacheClient, string cacheKey, Func<string, List<T>, List<T>> action, params DateTime[] datesChanged)
        {
            var cacheItem = cacheClient.TryGet<CacheItem<T>>(cacheKey);

            var datechanged = CacheItem.DataChangedString(datesChanged);
            if (cacheItem == null || datechanged != cacheItem.Datechanged)
            {
                cacheItem = new CacheItem<T>(datechanged, action(cacheItem?.Datechanged, cacheItem?.Items));
                cacheClient.TryAdd(cacheKey, cacheItem, TimeSpan.FromHours(24));
            }

            return cacheItem.Items;
        }




        /// <summary>
        /// Async form of GetOrAddWithDateChanged with the same miss and changed-string rules;
        /// action is awaited before the result is stored.
        /// </summary>
        public static async Task<List<T>> GetOrAddWithDateChangedAsync<T>(this ICacheClient cacheClient, string cacheKey, Func<string, List<T>, Task<List<T>>> action, params DateTime[] datesChanged)
        {
            var cacheItem = cacheClient.TryGet<CacheItem<T>>(cacheKey);

            var datechanged = CacheItem.DataChangedString(datesChanged);
            if (cacheItem == null || datechanged != cacheItem.Datechanged)
            {
                cacheItem = new CacheItem<T>(datechanged, await action(cacheItem?.Datechanged, cacheItem?.Items));
                cacheClient.TryAdd(cacheKey, cacheItem, TimeSpan.FromHours(24));
            }

            return cacheItem.Items;
        }



        public static async Task<T> ReturnFromCacheAsync<T>(this ICacheClient cacheClient, string cacheKey, TimeSpan timeSpan, Func<Task<T>> action) where T : class
        {
            var objRq = cacheClient.TryGet<T>(cacheKey);
            // Null means a miss, whether the key is absent, expired, from an earlier day, or
            // failed to decode.
            if (objRq == null)
            {
                T tObj = await action();
                objRq = tObj;
                cacheClient.TryAdd(cacheKey, objRq, timeSpan);
            }

            return objRq;
        }
        public static T ReturnFromCache<T>(this ICacheClient cacheClient, string cacheKey, TimeSpan timeSpan, Func<T> action) where T : class
        {
            // Same rule as the async form: only a null read runs action, and its result is added
            // with the caller's timeSpan.
            var objRq = cacheClient.TryGet<T>(cacheKey);
            if (objRq == null)
            {
                T tObj = action();
                objRq = tObj;
                cacheClient.TryAdd(cacheKey, objRq, timeSpan);
            }

            return objRq;
        }
    }
}
