// Stand-in for the company's web API and sign-in service (not to be had here): answers the routes that 030's
// GarrofenServices, 032's FeatureFlagValidator and the Auth0.OidcClient stand-in call. See README "Web API stand-in".
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Web;
using Garrofen.Api.Services;
using Garrofen.Business;
using Garrofen.Business.Handlers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Dto;
using Garrofen.Dto.Responses;
using Garrofen.Gateways.StorageQueue;
using Garrofen.Shared;
using Microsoft.WindowsAzure.Storage;
using ServiceStack;
using ServiceStack.Text;

namespace GarrofenServicesStandIn
{
    public static class Program
    {
        private static readonly System.Collections.Specialized.NameValueCollection Config = ConfigurationManager.AppSettings;
        private static readonly HashSet<int> SupportAccess = new HashSet<int>();
        private static readonly DateTime Started = DateTime.Now;

        public static void Main()
        {
            var listener = new HttpListener();
            listener.Prefixes.Add(Config["Address"]);
            listener.Prefixes.Add(Config["Address"].Replace("127.0.0.1", "localhost"));
            listener.Start();
            Log("listening on " + Config["Address"]);
            while (true)
            {
                var context = listener.GetContext();
                ThreadPool.QueueUserWorkItem(_ => Serve(context));
            }
        }

        private static void Log(string text) => Console.WriteLine(DateTime.Now.ToString("s") + " " + text);

        private static void Serve(HttpListenerContext context)
        {
            string body;
            using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8)) body = reader.ReadToEnd();
            // The last path segment names the request: /api/DoLogin, /json/reply/DoLogin, /oauth/token.
            var name = context.Request.Url.AbsolutePath.TrimEnd('/').Split('/').Last();
            (int Status, object Body) answer;
            try { answer = Answer(name.ToLowerInvariant(), body, context.Request.Headers["Authorization"] == "Bearer " + Config["Token"]); }
            catch (Exception ex) { answer = Error(500, ex.GetType().Name, ex.Message); }
            Log(context.Request.HttpMethod + " " + context.Request.Url.AbsolutePath + " -> " + answer.Status);
            // A string answer goes out as it is, as the client reads IReturn<string>; all else as JSON.
            var bytes = Encoding.UTF8.GetBytes(answer.Body as string ?? answer.Body.ToJson());
            context.Response.StatusCode = answer.Status;
            context.Response.ContentType = answer.Body is string ? "text/plain" : "application/json";
            context.Response.ContentLength64 = bytes.Length;
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.Close();
        }

        private static (int, object) Error(int status, string code, string message) =>
            (status, new Dictionary<string, object> { ["ResponseStatus"] = new Dictionary<string, string> { ["ErrorCode"] = code, ["Message"] = message } });

        private static bool IsUser(string name, string password) =>
            string.Equals(name, Config["User"], StringComparison.OrdinalIgnoreCase) && password == Config["Password"];

        private static List<string> Flags() => Config["FeatureFlags"].Split(',').Select(f => f.Trim()).Where(f => f.Length > 0).ToList();

        private static List<string> Databases() => Config["Databases"].Split(',').Select(d => d.Trim()).ToList();

        private static string ConnectionString(int id) => Config["Server"] + ";Initial Catalog=" + Databases()[id - 1];

        private static bool IsDatabase(int id) => id >= 1 && id <= Databases().Count;

        private static DoLoginResponse LoginAnswer() => new DoLoginResponse
        {
            Result = true,
            Databases = Databases().Select((name, i) => new DatabaseResponse
            {
                ID = i + 1,
                Name = name,
                DisplayName = name,
                ConnectionString = Cryptography.Encrypt(ConnectionString(i + 1)),
                // No licence code: LicentiecodeController.Parse refuses an empty one, so the licence check stays in force.
                LicentieCode = "",
                EnabledFlags = Flags()
            }).ToList()
        };

        // The Tapkey locks bound to a database's lock owner account, from TapkeyLocks: "database=id|title,id|title;...".
        private static List<BoundLock> BoundLocks(string database) =>
            (Config["TapkeyLocks"] ?? "").Split(';').Select(d => d.Split('=')).Where(d => d.Length == 2 && d[0].Trim() == database)
                .SelectMany(d => d[1].Split(',')).Select(l => l.Split('|')).Where(l => l[0].Trim().Length > 0)
                .Select(l => new BoundLock { Id = l[0].Trim(), Title = l.Length > 1 ? l[1].Trim() : l[0].Trim(), Description = database, BindDate = Started }).ToList();

        // As the company's server does, the address look-up goes through 032's GetAdresByPostcodeHandler (PostcodeAPI at
        // the appSetting PostcodeAPI.ApiUrl); no address found gives no PostcodeArea.
        private static GetAdresByPostcodeResponse Address(string postcode, string houseNumber) => new GetAdresByPostcodeResponse
        {
            PostcodeArea = new GetAdresByPostcodeHandler().Handle(new GetAdresByPostcodeRequest { Postcode = postcode, HouseNumber = houseNumber })
        };

        private static readonly MessageController Queue = new MessageController(new StorageQueueGatewayProvider(new DefaultConfiguration()));

        // As the company's server does, channel-manager update ids go on to the channel-manager functions' queue, one
        // message per id (032 MessageController, as DirectMessageDeliverer sends them), in the storage that the
        // appSetting ChannelManagerFunctionsStorageConnectionString names (azurite here). The functions' host makes its
        // queues; here they are made when missing.
        private static void Deliver(int databaseId, string commandType, int[] ids)
        {
            Log("channel manager update " + commandType + " database " + databaseId + " channels " + string.Join(",", ids ?? new int[0]));
            if (!IsDatabase(databaseId)) return;
            var queues = CloudStorageAccount.Parse(Config["ChannelManagerFunctionsStorageConnectionString"]).CreateCloudQueueClient();
            // without retries, so a storage that is not running is answered at once
            var once = new Microsoft.WindowsAzure.Storage.Queue.QueueRequestOptions { RetryPolicy = new Microsoft.WindowsAzure.Storage.RetryPolicies.NoRetry() };
            foreach (var queue in new[] { "channel-manager-queue", "channel-manager-platform" }) queues.GetQueueReference(queue).CreateIfNotExists(once);
            var server = new System.Data.SqlClient.SqlConnectionStringBuilder(Config["Server"]).DataSource;
            foreach (var id in ids ?? new int[0]) Queue.DeliverMessage(Databases()[databaseId - 1], server, commandType, id);
        }

        private static (int, object) SupportAnswer(int databaseId, bool change)
        {
            lock (SupportAccess)
            {
                if (change && IsDatabase(databaseId) && !SupportAccess.Remove(databaseId)) SupportAccess.Add(databaseId);
                return (200, new GiveSupportAccessResponse { HasAccess = SupportAccess.Contains(databaseId) });
            }
        }

        private static (int, object) Answer(string name, string body, bool hasToken)
        {
            switch (name)
            {
                case "token":
                    var form = HttpUtility.ParseQueryString(body);
                    if (form["grant_type"] != "password" || !IsUser(form["username"], form["password"]))
                        return (400, new Dictionary<string, string> { ["error"] = "invalid_grant", ["error_description"] = "Wrong email or password." });
                    // Every successful password grant here hands out the same token from the
                    // config with a fixed expires_in of 86400, and that token never lapses, since
                    // authorised routes only compare the Bearer header to it as text; a real Auth0
                    // tenant issues a new signed access token for each grant instead.
                    return (200, new Dictionary<string, object> { ["access_token"] = Config["Token"], ["token_type"] = "Bearer", ["expires_in"] = 86400 });
                case "dologin":
                    var login = body.FromJson<DoLogin>();
                    return (200, IsUser(login.Username, login.Password) ? LoginAnswer()
                        : new DoLoginResponse { Result = false, Reason = "Onjuiste gebruikersnaam of wachtwoord", Databases = new List<DatabaseResponse>() });
                case "getfeatureflags":
                    return (200, new GetFeatureFlagsResponse { EnabledFlags = Flags() });
                case "givesupportaccess":
                    var give = JsonObject.Parse(body);
                    if (!IsUser(give["Username"], give["Password"])) return (200, new GiveSupportAccessResponse { HasAccess = false });
                    return SupportAnswer(give.Get<int>("DatabaseId"), give.Get<bool>("ChangeAccess"));
                case "channelmanagerupdateids":
                    var update = body.FromJson<ChannelManagerUpdateIds>();
                    if (!IsUser(update.Username, update.Password)) return Error(401, "Unauthorized", "Invalid UserName or Password");
                    Deliver(update.DatabaseId, update.CommandType, update.UpdateChannelIds);
                    return (204, "");
                case "getadresbypostcode":
                    var lookup = body.FromJson<GetAdresByPostcode>();
                    if (!IsUser(lookup.Username, lookup.Password)) return Error(401, "Unauthorized", "Invalid UserName or Password");
                    return (200, Address(lookup.Postcode, lookup.HouseNumber));
            }
            if (!hasToken) return Error(401, "Unauthorized", "Not Authenticated");
            switch (name)
            {
                case "doauth":
                    return (200, LoginAnswer());
                case "getconnectionstringauth":
                    var get = body.FromJson<GetConnectionStringAuth>();
                    Log("connection string for database " + get.DatabaseId + ", reason: " + get.DatabaseAccessReason);
                    return IsDatabase(get.DatabaseId) ? (200, ConnectionString(get.DatabaseId)) : Error(404, "NotFound", "Unknown database");
                case "refreshconnectionstringauth":
                    return (200, IsDatabase(body.FromJson<RefreshConnectionStringAuth>().DatabaseId));
                case "logoutconnectionstringauth":
                    return (200, IsDatabase(body.FromJson<LogoutConnectionStringAuth>().DatabaseId));
                case "updatesupportaccess":
                    var change = JsonObject.Parse(body);
                    return SupportAnswer(change.Get<int>("DatabaseId"), change.Get<bool>("ChangeAccess"));
                case "gettapkeyboundlocks":
                    return (200, new GetTapKeyBoundLocksResponse { BoundLocks = BoundLocks(body.FromJson<GetTapKeyBoundLocks>().Database) });
                case "channelmanagerupdateidsauth":
                    var updateAuth = body.FromJson<ChannelManagerUpdateIdsAuth>();
                    Deliver(updateAuth.DatabaseId, updateAuth.CommandType, updateAuth.UpdateChannelIds);
                    return (204, "");
                case "getadresbypostcodeauth":
                    var lookupAuth = body.FromJson<GetAdresByPostcodeAuth>();
                    return (200, Address(lookupAuth.Postcode, lookupAuth.HouseNumber));
            }
            return Error(404, "NotFound", "No route for " + name);
        }
    }
}
