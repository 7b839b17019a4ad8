/*
 * Wraps calls to a SOAP ProcessData service, creating a new client for each call against an
 * endpoint taken from app settings or a built-in fallback. GetNextMeldescheinnummer ties the other
 * calls together: it reads the service info, picks a number block, and if none is found, asks the
 * service to assign one and reads the info again. Aside from the static endpoint fields, the
 * methods share no state.
 */
using visitortax.galsaren.net;
using System;
using System.Linq;

namespace Garrofen.Partners.Veltetro
{
    public class VeltetroController
    {
        public static string Baseurl = "https://visitortax.galsaren.net/";
        /// <summary>
        /// This is set once when the type initializes, so a changed setting takes effect only in a
        /// new process.
        /// </summary>
        static string _url = System.Configuration.ConfigurationManager.AppSettings["Veltetro.Url"] ?? "https://visitortax.galsaren.net/ProcessData.asmx";

        public static GetVTInfoResult GetVTInfo(Garrofen.Data.Models.Instelling instelling)
        {
            return new ProcessDataSoapClient(ProcessDataSoapClient.EndpointConfiguration.ProcessDataSoap, _url).GetVTInfo(instelling.VeltetroMCNummer, instelling.VeltetroBetriebsKennzeichen, instelling.VeltetroGemeindenummer);
        }

        public static int GetNextMeldescheinnummer(Garrofen.Data.Models.Instelling instelling)
        {
            var veltetro = GetVTInfo(instelling);

            // Only the first betrieb entry is searched, and First throws if it is empty. A block
            // with status 1 wins over one with status 0.
            var blok = veltetro.betrieb.First().nummernblocklist.Where(n => n.status == 1).FirstOrDefault();
            if(blok == null)
            {
                blok = veltetro.betrieb.First().nummernblocklist.Where(n => n.status == 0).FirstOrDefault();
                if (blok == null) {
                    // This runs only when no block has status 1 or 0. A non-null Result counts as
                    // success.
                    var autoAssign = AutoAssignNextBlock(instelling);
                    if(autoAssign.Result != null)
                    {
                        // The info is fetched again because the earlier result still holds the old
                        // block list. After that, only status 0 is searched.
                        veltetro = GetVTInfo(instelling);
                        blok = veltetro.betrieb.First().nummernblocklist.Where(n => n.status == 0).FirstOrDefault();
                        if (blok == null)
                        {
                            throw new Exception("Could not assign next number");
                        }
                    }
                    else
                    {
                        throw new Exception(autoAssign.Message);
                    }

                }
            }

            // This returns the block's nextnr as reported and does not reserve or advance it here.
            return blok.nextnr;
        }

        public static PMSAutoAssignVTBlockResult AutoAssignNextBlock(Garrofen.Data.Models.Instelling instelling)
        {
            return new ProcessDataSoapClient(ProcessDataSoapClient.EndpointConfiguration.ProcessDataSoap, _url).PMSAutoAssignVTBlock(instelling.VeltetroMCNummer, instelling.VeltetroBetriebsKennzeichen, instelling.VeltetroGemeindenummer);
        }

        public static answer1 PMSImport(gemeinde gemeinde, Garrofen.Data.Models.Instelling instelling)
        {
            return new ProcessDataSoapClient(ProcessDataSoapClient.EndpointConfiguration.ProcessDataSoap, _url).ImportPMS(gemeinde, instelling.VeltetroMCNummer, true, true, "", "Garrofen", new VTFormXml());
        }

    }
}
