/*
 * Describes a ledger account by string ID, code, description and an integer Type.
 */
namespace Garrofen.Business.Interfaces.Bookkeeping
{
    using Garrofen.Data.Models;

    public class LedgerAccount
    {
        public string ID { get; set; }
        public string Code { get; set; }
        public string Description { get; set; }
        public int Type { get; set; }
    }
}
