using System;
using System.ComponentModel;
using System.Globalization;

namespace DevExpress.Utils.Svg
{
    // Reads an SvgImage from the bytes a resource file stores for it.
    public class SvgImageTypeConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) { return sourceType == typeof(byte[]) || base.CanConvertFrom(context, sourceType); }
        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            var bytes = value as byte[];
            return bytes != null ? new SvgImage(bytes) : base.ConvertFrom(context, culture, value);
        }
    }
}
