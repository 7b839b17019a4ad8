// Stand-in for the CASHWeb SOAP service proxy (030's service reference nl.cashweb.www): the operations
// CashController calls, each POSTed as a SOAP 1.1 envelope to Endpoint.Address; the reply body is read
// back into the response class. ApiResponse is the proxy's own class in 003.
using System;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace nl.cashweb.www
{
    public class CASHWebPortClient : IDisposable
    {
        public const string Namespace = "https://www.cashweb.nl/?api/3.0";
        const string Soap = "http://schemas.xmlsoap.org/soap/envelope/";

        /// <summary>At the address of the setting CASHWebPort.Address (appSettings), else CASHWeb's own.</summary>
        public CASHWebPortClient() : this(System.Configuration.ConfigurationManager.AppSettings["CASHWebPort.Address"] ?? Namespace) { }

        public CASHWebPortClient(string address)
        {
            Endpoint = new ServiceEndpoint { Address = new Uri(address) };
        }

        public ServiceEndpoint Endpoint { get; }

        public Task<AuthenticateResponse> AuthenticateAsync(AuthenticateRequest request) => CallAsync<AuthenticateResponse>("Authenticate", request);

        public Task<ExportResponse> ExportAsync(ExportRequest request) => CallAsync<ExportResponse>("Export", request);

        public Task<ImportResponse> ImportAsync(ImportRequest request) => CallAsync<ImportResponse>("Import", request);

        async Task<T> CallAsync<T>(string operation, object request)
        {
            var body = new StringBuilder();
            using (var w = XmlWriter.Create(body, new XmlWriterSettings { OmitXmlDeclaration = true }))
            {
                w.WriteStartElement("s", "Envelope", Soap);
                w.WriteStartElement("s", "Body", Soap);
                new XmlSerializer(request.GetType(), new XmlRootAttribute(operation) { Namespace = Namespace }).Serialize(w, request);
                w.WriteEndElement();
                w.WriteEndElement();
            }
            var b = Endpoint.Binding;
            using (var http = new HttpClient { Timeout = b.OpenTimeout + b.SendTimeout + b.ReceiveTimeout })
            {
                var content = new StringContent(body.ToString(), Encoding.UTF8, "text/xml");
                content.Headers.Add("SOAPAction", "\"" + Namespace + "#" + operation + "\"");
                var reply = await http.PostAsync(Endpoint.Address, content).ConfigureAwait(false);
                var text = await reply.Content.ReadAsStringAsync().ConfigureAwait(false);
                var doc = XDocument.Parse(text);
                var fault = doc.Descendants(XName.Get("Fault", Soap)).FirstOrDefault();
                // A SOAP fault becomes an InvalidOperationException carrying the faultstring here,
                // where a WCF client proxy throws a FaultException.
                if (fault != null) throw new InvalidOperationException((string)fault.Element("faultstring") ?? fault.ToString());
                reply.EnsureSuccessStatusCode();
                var result = doc.Descendants(XName.Get("Body", Soap)).FirstOrDefault()?.FirstNode as XElement
                    ?? throw new InvalidOperationException("CASHWeb " + operation + ": empty reply");
                using (var r = result.CreateReader())
                    return (T)new XmlSerializer(typeof(T), new XmlRootAttribute(result.Name.LocalName) { Namespace = result.Name.NamespaceName }).Deserialize(r);
            }
        }

        /// <summary>
        /// Dispose does nothing in this stub, while a WCF client proxy closes its channel when it
        /// is disposed.
        /// </summary>
        public void Dispose() { }
    }
}
