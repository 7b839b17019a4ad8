using System.IO;
using System.Text;
using System.Xml;
using System.Xml.Serialization;

namespace Garrofen.Shared
{
    public sealed class XmlConverter<T>
    {
        /// <summary>
        /// The (cached) serializer.
        /// </summary>
        private static XmlSerializer _serializer;
        private XmlConverter() { }
        static XmlConverter()
        {
            _serializer = new XmlSerializer(typeof(T));
        }
      
        /// <summary>
        /// Deserializes from XML.
        /// </summary>
        /// <param name="xml">The XML.</param>
        /// <returns>The object deserialized.</returns>
        public static T ToObject(string xml)
        {
            using (StringReader rdr = new StringReader(xml))
            using (XmlReader reader = XmlReader.Create(rdr, new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null }))
                return (T)_serializer.Deserialize(reader);
        }
        
        /// <summary>
        /// Serializes to XML.
        /// </summary>
        /// <param name="obj">The obj.</param>
        /// <returns>The XML.</returns>
        public static string ToXML(T obj)
        {
            using (var memoryStream = new MemoryStream())
            {
                _serializer.Serialize(memoryStream, obj);
                return Encoding.UTF8.GetString(memoryStream.ToArray());
            }
        }
    }
}
