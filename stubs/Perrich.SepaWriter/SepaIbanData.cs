// Stand-in for Perrich.SepaWriter (not served here): only the members this project calls.
namespace Perrich.SepaWriter
{
    public class SepaIbanData
    {
        public string Name { get; set; }
        public string Iban { get; set; }
        public string Bic { get; set; }
        /// <summary>The BIC is not known: the agent is written as "NOTPROVIDED".</summary>
        public bool UnknownBic { get; set; }
    }
}
