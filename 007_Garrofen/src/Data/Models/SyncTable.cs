using System;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Log row of a synchronisation run: its type, start and end, and when its result expires.
    /// </summary>
    public class SyncTable
    {
        public int ID { get; set; }
        public int Type { get; set; }
        public DateTime? Start { get; set; }
        public DateTime? Einde { get; set; }
        public DateTime? Expire { get; set; }
        public string Omschrijving { get; set; }
    }
}
