// One outside server of the stand-in process (see Program.cs): an HTTP listener on its port (a device may listen on
// TCP instead, overriding Listen) and its data, a JSON file {folder}/{Name}.json kept across runs (folder: environment
// GARROFEN_STANDINS, else ~/.local/share/GarrofenStandIns).
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public abstract class Service
    {
        private static readonly object LogLock = new object();

        public virtual string Name => GetType().Name;

        public abstract int Port { get; }

        public static void Log(string text)
        {
            lock (LogLock) Console.WriteLine(DateTime.Now.ToString("s") + " " + text);
        }

        public bool TryStart()
        {
            try { Listen(); }
            catch (Exception ex) { Log(Name + ": port " + Port + " not taken (" + ex.Message + ")"); return false; }
            Log(Name + " on 127.0.0.1:" + Port);
            return true;
        }

        /// <summary>Binds the port (throws when it is taken) and serves it on a thread of its own.</summary>
        protected virtual void Listen()
        {
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + Port + "/");
            listener.Prefixes.Add("http://localhost:" + Port + "/");
            listener.Start();
            new Thread(() =>
            {
                while (true)
                {
                    var context = listener.GetContext();
                    ThreadPool.QueueUserWorkItem(_ => Handle(context));
                }
            }) { IsBackground = true }.Start();
        }

        private void Handle(HttpListenerContext context)
        {
            var request = new Request(context.Request);
            Response response;
            try { response = Serve(request); }
            catch (Exception ex) { response = new Response(500, ex.GetType().Name + ": " + ex.Message); }
            Log(Name + " " + request.Method + " " + context.Request.Url.PathAndQuery + " " + Shorten(request.Body) + " -> " + response.Status);
            var bytes = Encoding.UTF8.GetBytes(response.Body ?? "");
            context.Response.StatusCode = response.Status;
            context.Response.ContentType = response.ContentType;
            foreach (var header in response.Headers) context.Response.Headers[header.Key] = header.Value;
            context.Response.ContentLength64 = bytes.Length;
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.Close();
        }

        private static string Shorten(string text) => text.Length > 300 ? text.Substring(0, 300) + "..." : text;

        /// <summary>Answers one HTTP request.</summary>
        protected abstract Response Serve(Request request);

        // ---- data ----

        private JObject _data;

        private string DataFile => Path.Combine(Environment.GetEnvironmentVariable("GARROFEN_STANDINS") is string folder && folder.Length > 0
            ? folder
            : Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local", "share", "GarrofenStandIns"), Name + ".json");

        /// <summary>This service's data (read from its file on first use); change it under lock (Data) and call Save.</summary>
        protected JObject Data
        {
            get
            {
                if (_data == null)
                    _data = File.Exists(DataFile) ? JObject.Parse(File.ReadAllText(DataFile)) : new JObject();
                return _data;
            }
        }

        /// <summary>The array under the name in Data (made when missing).</summary>
        protected JArray List(string name) => (JArray)(Data[name] ?? (Data[name] = new JArray()));

        protected void Save()
        {
            Directory.CreateDirectory(Path.GetDirectoryName(DataFile));
            File.WriteAllText(DataFile, Data.ToString(Formatting.Indented));
        }
    }

    public class Request
    {
        public Request(HttpListenerRequest request)
        {
            Method = request.HttpMethod;
            Path = request.Url.AbsolutePath;
            Query = request.QueryString;
            Headers = request.Headers;
            using (var reader = new StreamReader(request.InputStream, request.ContentEncoding ?? Encoding.UTF8)) Body = reader.ReadToEnd();
        }

        public string Method { get; }
        public string Path { get; }
        public System.Collections.Specialized.NameValueCollection Query { get; }
        public System.Collections.Specialized.NameValueCollection Headers { get; }
        public string Body { get; }

        public JToken Json => JToken.Parse(Body);
    }

    public class Response
    {
        public Response(int status, string body, string contentType = "text/plain; charset=utf-8")
        {
            Status = status;
            Body = body;
            ContentType = contentType;
        }

        public int Status { get; }
        public string Body { get; }
        public string ContentType { get; }
        public System.Collections.Generic.Dictionary<string, string> Headers { get; } = new System.Collections.Generic.Dictionary<string, string>();

        public static Response Json(object value, int status = 200) =>
            new Response(status, value is JToken token ? token.ToString(Formatting.None) : JsonConvert.SerializeObject(value), "application/json; charset=utf-8");

        public static Response Xml(string xml, int status = 200) => new Response(status, xml, "text/xml; charset=utf-8");
    }
}
