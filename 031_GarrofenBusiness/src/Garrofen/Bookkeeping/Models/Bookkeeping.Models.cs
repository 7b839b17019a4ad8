/*
 * Holds what a synchronisation with bookkeeping software needs: the software, database and server
 * names, an authentication context as string key-value pairs, the settings object, and an optional
 * TimeoutUntil moment.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Interfaces.Bookkeeping;

namespace Garrofen.Bookkeeping.Models
{
    public class SynchronizationContext
    {
        public BookkeepingSoftware BookkeepingSoftware { get; set; }
        public string Database { get; set; }
        public string Server { get; set; }
        public DateTime? TimeoutUntil { get; set; }
        public Dictionary<string, string> AuthenticationContext { get; set; }
        public BookkeepingSettings BookkeepingSettings { get; set; }
    }
}
