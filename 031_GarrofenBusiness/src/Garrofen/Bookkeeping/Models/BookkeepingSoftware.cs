/*
 * Bookkeeping systems; Unknown comes first, so the default value 0 means Unknown.
 */
namespace Garrofen.Bookkeeping.Models
{
    public enum BookkeepingSoftware
    {
        Unknown,
        Exact
    }
}
