// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): the gateway's error text.
using System;

namespace SnelStartGatewayNET
{
    public class clsGwaySupport
    {
        /// <summary>The error of the last gateway call that failed ("" when the last call succeeded).</summary>
        internal static string Laatste = "";

        public string mtdGWayFoutBoodschap(string context) => Laatste;

        /// <summary>Runs one gateway call, keeping its error text for mtdGWayFoutBoodschap.</summary>
        internal static T Doe<T>(Func<T> actie)
        {
            Laatste = "";
            try { return actie(); }
            catch (Exception ex) { Laatste = ex.Message; throw; }
        }

        internal static bool Meld(string fout)
        {
            Laatste = fout;
            return false;
        }
    }
}
