/*
 * Builds a one-line debug text of an object's property values, read through TypeDescriptor, as
 * name=value; pairs.
 */
using System.Linq;
using System.Text;

namespace Garrofen.Shared
{
    public static  class ObjectExtensions
    {
        public static string ToDebugString(this object thisobject)
        {
            try
            {
                StringBuilder sb = new StringBuilder();

                var property = System.ComponentModel.TypeDescriptor.GetProperties(thisobject);

                foreach (System.ComponentModel.PropertyDescriptor propertyDescriptor in property)
                {
                    var name = propertyDescriptor.Name;
                    var value = propertyDescriptor.GetValue(thisobject);
                    // Only non-null value-type values with non-empty text are written, so strings
                    // and other reference-type properties never appear.
                    if (value != null && value.GetType().IsValueType && !string.IsNullOrEmpty(value.ToString()))
                    {
                        sb.Append($"{name}={value.ToString()};");
                    }
                }
                return sb.ToString();
            }
            catch
            {
                // Any exception while reading properties gives an empty string, not a partial
                // result.
                return string.Empty;
            }
        }
    }
}
