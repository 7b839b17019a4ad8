using System;
using System.ComponentModel;
using System.Globalization;

namespace DevExpress.Utils
{
    // Makes a designer resource stored as bytes (resx mimetype application/x-microsoft.net.object.bytearray.base64)
    // into the stand-in type: through its byte[] constructor when it has one, else a new empty instance.
    public class ResourceBytesConverter : TypeConverter
    {
        private readonly Type _type;
        public ResourceBytesConverter(Type type) { _type = type; }

        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) =>
            sourceType == typeof(byte[]) || base.CanConvertFrom(context, sourceType);

        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            if (!(value is byte[] bytes)) return base.ConvertFrom(context, culture, value);
            var ctor = _type.GetConstructor(new[] { typeof(byte[]) });
            return ctor != null ? ctor.Invoke(new object[] { bytes }) : Activator.CreateInstance(_type);
        }
    }
}
