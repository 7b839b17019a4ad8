using System;
using Newtonsoft.Json;

namespace Garrofen.Dto.TOR
{
    /// <summary>
    /// Reads a long that the platform sends as a JSON string (or number); writes it back as a string.
    /// </summary>
    internal class ParseStringConverter : JsonConverter
    {
        public override bool CanConvert(Type t) => t == typeof(long) || t == typeof(long?);

        public override object ReadJson(JsonReader reader, Type t, object existingValue, JsonSerializer serializer)
        {
            if (reader.TokenType == JsonToken.Null) return null;
            var value = serializer.Deserialize<string>(reader);
            if (long.TryParse(value, out long l)) return l;
            throw new JsonSerializationException("Cannot unmarshal type long from \"" + value + "\"");
        }

        public override void WriteJson(JsonWriter writer, object untypedValue, JsonSerializer serializer)
        {
            if (untypedValue == null)
            {
                serializer.Serialize(writer, null);
                return;
            }
            serializer.Serialize(writer, ((long)untypedValue).ToString());
        }
    }
}
