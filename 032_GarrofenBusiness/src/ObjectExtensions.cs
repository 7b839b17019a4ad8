using Garrofen.ReserveringsProgramma;

namespace Garrofen.Business
{
    public static class ObjectExtensions
    {
        /// <summary>
        /// JSON of an object as the program's audit records store it (030's StringUtils.ToJsonString).
        /// </summary>
        public static string ToJsonString(this object value)
        {
            return StringUtils.ToJsonString(value);
        }
    }
}
