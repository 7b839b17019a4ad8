// Stand-in for GraphQL.Client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace GraphQL.Client.Serializer.Newtonsoft
{
    public class NewtonsoftJsonSerializer
    {
        public NewtonsoftJsonSerializer() : this(new JsonSerializerSettings()) { }
        public NewtonsoftJsonSerializer(JsonSerializerSettings settings) { Settings = settings; }
        public JsonSerializerSettings Settings { get; }
        public string Serialize(object value) => JsonConvert.SerializeObject(value, Settings);
        public T Deserialize<T>(string json) => JsonConvert.DeserializeObject<T>(json, Settings);
    }
}
