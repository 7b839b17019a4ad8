// Stand-in for Z.EntityFramework.Plus / Z.EntityFramework.Extensions (not served): the called members, done with Entity Framework 6 itself.
using System.Collections.Generic;

namespace Z.EntityFramework.Extensions
{
    /// <summary>Keeps the licence names and keys the program registers. The stand-in makes and checks no licence.</summary>
    public static class LicenseManager
    {
        private static readonly Dictionary<string, string> Licenses = new Dictionary<string, string>();
        public static void AddLicense(string licenseName, string licenseKey)
        {
            lock (Licenses) Licenses[licenseName] = licenseKey;
        }
    }
}
