// Part of the CASHWeb proxy stand-in: the request bodies, with the arguments in the order CashController passes them.
namespace nl.cashweb.www
{
    public class Administration
    {
        public string admCode { get; set; }
        public string admMap { get; set; }
    }

    public class AuthenticateRequest
    {
        public AuthenticateRequest() { }
        public AuthenticateRequest(string server, string user, string password, string key)
        {
            this.server = server; this.user = user; this.password = password; this.key = key;
        }
        public string server { get; set; }
        public string user { get; set; }
        public string password { get; set; }
        public string key { get; set; }
    }

    public class ExportRequest
    {
        public ExportRequest() { }
        public ExportRequest(string token, string server, string user, string password, string export, Administration administration, int mode)
        {
            this.token = token; this.server = server; this.user = user; this.password = password;
            this.export = export; this.administration = administration; this.mode = mode;
        }
        public string token { get; set; }
        public string server { get; set; }
        public string user { get; set; }
        public string password { get; set; }
        public string export { get; set; }
        public Administration administration { get; set; }
        public int mode { get; set; }
    }

    public class ImportRequest
    {
        public ImportRequest() { }
        public ImportRequest(string token, string server, string user, string password, string data, Administration administration, int mode)
        {
            this.token = token; this.server = server; this.user = user; this.password = password;
            this.data = data; this.administration = administration; this.mode = mode;
        }
        public string token { get; set; }
        public string server { get; set; }
        public string user { get; set; }
        public string password { get; set; }
        public string data { get; set; }
        public Administration administration { get; set; }
        public int mode { get; set; }
    }
}
