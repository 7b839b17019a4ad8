// Stand-in for Perrich.SepaWriter (not served here): only the members this project calls.
namespace Perrich.SepaWriter
{
    /// <summary>The XML namespace a transfer file is written in.</summary>
    public enum SepaSchema { Pain00100102 = 0, Pain00100103 = 1, ScthrPain00100103 = 2 }
}
