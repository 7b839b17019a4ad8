// Stand-in for MailChimp.Net (not served here): only the members this project calls.
using System.Net.Http;
using System.Security.Cryptography;
using System.Text;
using System.Threading.Tasks;
using MailChimp.Net.Models;
using Newtonsoft.Json;

namespace MailChimp.Net
{
    public class MemberLogic
    {
        private readonly string _apiKey;
        private readonly string _baseUrl;
        public MemberLogic(string apiKey, string baseUrl) { _apiKey = apiKey; _baseUrl = baseUrl; }

        /// <summary>Adds the address to the list or updates it there (PUT lists/{list}/members/{MD5 of the lower-case address}).</summary>
        public async Task<Member> AddOrUpdateAsync(string listId, Member member)
        {
            string hash;
            using (var md5 = MD5.Create())
                hash = string.Concat(System.Array.ConvertAll(md5.ComputeHash(Encoding.UTF8.GetBytes(member.EmailAddress.ToLowerInvariant())), b => b.ToString("x2")));
            var request = new HttpRequestMessage(HttpMethod.Put, _baseUrl + "lists/" + listId + "/members/" + hash)
            {
                Content = new StringContent(JsonConvert.SerializeObject(member), Encoding.UTF8, "application/json")
            };
            return (await ListLogic.SendAsync(_apiKey, request).ConfigureAwait(false)).ToObject<Member>();
        }
    }
}
