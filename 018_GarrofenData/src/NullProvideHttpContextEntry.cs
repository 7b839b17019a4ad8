/*
 * An IProvideHttpContextEntry that answers every context or session key with an empty string.
 */
using Garrofen.Data.Interfaces;

namespace Garrofen.Data
{
    public class NullProvideHttpContextEntry : IProvideHttpContextEntry
    {
        public string GetContextValue(string key)
        {
            return string.Empty;
        }

        public string GetSessionValue(string key)
        {
            return string.Empty;
        }
    }
}
