// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System.Threading.Tasks;

namespace ServiceStack
{
    /// <summary>The blocking form of <see cref="JsonHttpClient"/>.</summary>
    public class JsonServiceClient : JsonHttpClient
    {
        public JsonServiceClient(string baseUri) : base(baseUri) { }
        public T Get<T>(IReturn<T> requestDto) => Task.Run(() => GetAsync(requestDto)).GetAwaiter().GetResult();
        public T Post<T>(IReturn<T> requestDto) => Task.Run(() => PostAsync(requestDto)).GetAwaiter().GetResult();
        public T Put<T>(IReturn<T> requestDto) => Task.Run(() => PutAsync(requestDto)).GetAwaiter().GetResult();
        public T Delete<T>(IReturn<T> requestDto) => Task.Run(() => DeleteAsync(requestDto)).GetAwaiter().GetResult();
    }
}
