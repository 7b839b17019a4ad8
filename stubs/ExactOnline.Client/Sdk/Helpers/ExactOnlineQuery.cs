// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Reflection;
using ExactOnline.Client.Sdk.Controllers;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace ExactOnline.Client.Sdk.Helpers
{
    /// <summary>An OData query ($select, $filter, $skip, $top) on one entity set, and its writes.</summary>
    public class ExactOnlineQuery<T> where T : class
    {
        private static readonly JsonSerializerSettings Json = new JsonSerializerSettings
        {
            NullValueHandling = NullValueHandling.Ignore,
            DateFormatHandling = DateFormatHandling.IsoDateFormat
        };
        private readonly ExactOnlineClient _client;
        private readonly ExactEndpointAttribute _endpoint;
        private readonly List<string> _select = new List<string>();
        private readonly List<string> _where = new List<string>();
        private int? _skip, _top;

        public ExactOnlineQuery(ExactOnlineClient client)
        {
            _client = client;
            _endpoint = typeof(T).GetCustomAttribute<ExactEndpointAttribute>()
                        ?? throw new NotSupportedException(typeof(T).Name + " has no Exact Online endpoint.");
        }

        public ExactOnlineQuery<T> Select(params string[] fields) { _select.AddRange(fields); return this; }
        /// <summary>An OData filter, e.g. "EntryID+eq+guid&apos;...&apos;" (+ stands for a space).</summary>
        public ExactOnlineQuery<T> Where(string filter) { _where.Add(filter); return this; }
        public ExactOnlineQuery<T> And(string filter) => Where(filter);
        public ExactOnlineQuery<T> Skip(int count) { _skip = count; return this; }
        public ExactOnlineQuery<T> Top(int count) { _top = count; return this; }

        private string Path => _client.DivisionUrl + _endpoint.Path;

        private string Query(bool count)
        {
            var parts = new List<string>();
            if (_where.Count > 0) parts.Add("$filter=" + string.Join("+and+", _where.Select(w => "(" + w + ")")));
            if (!count && _select.Count > 0) parts.Add("$select=" + string.Join(",", _select));
            if (!count && _skip != null) parts.Add("$skip=" + _skip);
            if (!count && _top != null) parts.Add("$top=" + _top);
            return parts.Count == 0 ? "" : "?" + string.Join("&", parts);
        }

        private static List<T> Rows(string text) => ExactOnlineClient.Data(JObject.Parse(text)).Select(r => r.ToObject<T>()).ToList();

        public List<T> Get() => Rows(_client.Send(HttpMethod.Get, Path + Query(false), null));

        /// <summary>One page: from the start when skipToken is empty, else from that next-page link; skipToken becomes the following page's link or "".</summary>
        public List<T> Get(ref string skipToken)
        {
            var text = _client.Send(HttpMethod.Get, string.IsNullOrEmpty(skipToken) ? Path + Query(false) : skipToken, null);
            skipToken = (string)JObject.Parse(text)["d"]?["__next"] ?? "";
            return Rows(text);
        }

        public int Count() => int.Parse(_client.Send(HttpMethod.Get, Path + "/$count" + Query(true), null).Trim());

        private string KeyUrl(object key) => Path + "(guid" + (char)39 + key + (char)39 + ")";

        private object KeyOf(T entity) => typeof(T).GetProperty(_endpoint.Key).GetValue(entity);

        /// <summary>The entity with this key; NotFoundException when there is none.</summary>
        public T GetEntity(object key) =>
            ExactOnlineClient.Data(JObject.Parse(_client.Send(HttpMethod.Get, KeyUrl(key) + Query(false), null))).First().ToObject<T>();

        /// <summary>Creates the entity; its fields (key included) are filled from the reply.</summary>
        public bool Insert(ref T entity)
        {
            var text = _client.Send(HttpMethod.Post, Path, JsonConvert.SerializeObject(entity, Json));
            JsonConvert.PopulateObject(ExactOnlineClient.Data(JObject.Parse(text)).First().ToString(), entity);
            return true;
        }

        /// <summary>Sends the entity's filled fields to its key.</summary>
        public bool Update(T entity)
        {
            _client.Send(HttpMethod.Put, KeyUrl(KeyOf(entity)), JsonConvert.SerializeObject(entity, Json));
            return true;
        }

        public bool Delete(T entity)
        {
            _client.Send(HttpMethod.Delete, KeyUrl(KeyOf(entity)), null);
            return true;
        }
    }
}
