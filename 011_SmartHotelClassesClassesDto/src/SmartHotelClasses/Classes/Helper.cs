using System;
using System.IO;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes
{
    /// <summary>
    /// Turns SmartHOTEL messages into XML text and replies back into messages.
    /// </summary>
    public static class Helper
    {
        public static string XmlSerializeToString<T>(T objectInstance)
        {
            var serializer = new XmlSerializer(typeof(T));
            using (var writer = new StringWriter())
            {
                serializer.Serialize(writer, objectInstance);
                return writer.ToString();
            }
        }

        /// <summary>
        /// A reply that does not deserialize into T gives null (default) instead of an exception.
        /// </summary>
        public static T XmlDeserializeFromString<T>(string objectData)
        {
            try
            {
                using (var reader = new StringReader(objectData))
                {
                    return (T)new XmlSerializer(typeof(T)).Deserialize(reader);
                }
            }
            catch (InvalidOperationException)
            {
                return default(T);
            }
        }
    }
}
