using System;
using System.ComponentModel;
using System.Globalization;

namespace DevExpress.Utils
{
    // Reads an image collection stream from the bytes a resource file stores for it.
    public class StreamerTypeConverter<T> : TypeConverter where T : ImageCollectionStreamer, new()
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) { return sourceType == typeof(byte[]) || base.CanConvertFrom(context, sourceType); }
        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            var bytes = value as byte[];
            return bytes != null ? new T { Data = bytes } : base.ConvertFrom(context, culture, value);
        }
    }
}
