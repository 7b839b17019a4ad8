// Part of the CASHWeb proxy stand-in: the reply bodies, with the members CashController reads.
namespace nl.cashweb.www
{
    public class AuthenticateResponse
    {
        public ApiResponse response { get; set; }
        public string token { get; set; }
    }

    public class ExportResponse
    {
        public ApiResponse response { get; set; }
        public string exportResult { get; set; }
    }

    public class ImportResponse
    {
        public ApiResponse response { get; set; }
        public Transaction transaction { get; set; }
    }

    /// <summary>
    /// The import transaction: status 1 pending, 2 success, 3 error; err holds the error text in Base64.
    /// </summary>
    public class Transaction
    {
        public int status { get; set; }
        public string err { get; set; }
    }
}
