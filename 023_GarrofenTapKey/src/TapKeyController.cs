/*
 * Gets an OAuth client-credentials access token and uses it to authorize a caller-supplied
 * HttpClient, wrapped in a ServiceStack JsonHttpClient whose relative paths resolve against the
 * API base URL. The static wrapper methods then read, create, patch and revoke owner accounts,
 * contacts, grants and bound locks through that client. GetTapkeyClient must run first, and its
 * result is passed to every other call. The classes at the end are the JSON shapes that these
 * calls send and receive.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading;
using System.Threading.Tasks;
using Garrofen.Dto;
using IdentityModel.Client;
using ServiceStack;

namespace Garrofen.TapKey
{
    public class TapKeyController
    {
        private const string TapkeyApiUrl = "https://my.tapkey.com/";
        private const string TapkeyApiVersion = "api/v1";
        private const string TapkeyAuthorizationServer = "https://login.tapkey.com";
        /// <summary>
        /// One static client, shared by every token request for the life of the process.
        /// </summary>
        static HttpClient _tapkeyAuthServer = new HttpClient();

        private static async Task<string> RequestClientCredentialsToken(string clientId, string clientSecret)
        {
            // IdentityModel posts the client id, secret and scope string to the token endpoint.
            // The scopes cover the reads and writes that the methods below make.
            var tokenResponse = await _tapkeyAuthServer.RequestClientCredentialsTokenAsync(
                new ClientCredentialsTokenRequest
                {
                    Address = TapkeyAuthorizationServer + "/connect/token",
                    ClientId = clientId,
                    ClientSecret = clientSecret,
                    Scope = "read:core:entities read:owneraccounts write:core:entities read:grants write:grants",
                });

            // A failed token request throws a plain Exception carrying the server's error text, so
            // no API client is built.
            if (tokenResponse.IsError)
                throw new Exception(tokenResponse.Error);
            return tokenResponse.AccessToken;
        }

        public static async Task<JsonHttpClient> GetTapkeyClient(string clientId, string clientSecret, HttpClient client)
        {
            var token = await RequestClientCredentialsToken(clientId, clientSecret);
            var jsonHttpClient = new JsonHttpClient(TapkeyApiUrl);
            // The token is set on the caller's HttpClient, so every request through that instance
            // carries it, including requests made outside the returned wrapper. Nothing here
            // refreshes it, so a new client has to be built once the token expires.
            client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", token);
            client.DefaultRequestHeaders.Add("User-Agent", "Garrofen");
            // Swapping in the authorized HttpClient makes the wrapper send the bearer token with
            // each call.
            jsonHttpClient.HttpClient = client;
            return jsonHttpClient;
        }

        public static async Task<List<OwnerAccount>> GetOwnerAccounts(JsonHttpClient client)
        {
            return await client.GetAsync<List<OwnerAccount>>($"{TapkeyApiVersion}/owners");
        }

        public static async Task<List<Contact>> GetContacts(JsonHttpClient client, string ownerId)
        {
            return await client.GetAsync<List<Contact>>($"{TapkeyApiVersion}/owners/{ownerId}/contacts");
        }

        public static async Task<List<Grant>> GetGrantsForContact(JsonHttpClient client, string ownerId, string contactId)
        {
            return await client.GetAsync<List<Grant>>($"{TapkeyApiVersion}/owners/{ownerId}/contacts/{contactId}/grants");
        }

        public static async Task<List<RevokedGrant>> RevokeGrant(JsonHttpClient client, string ownerId, string grantId)
        {
            // The query string sets dryRun=false, so the revocation takes effect. The body is an
            // empty object.
            return await client.PostAsync<List<RevokedGrant>>($"{TapkeyApiVersion}/Owners/{ownerId}/Grants/{grantId}/Revoke?dryRun=false", new object());
        }

        public static async Task<List<BoundLock>> GetBoundLocks(JsonHttpClient client, string ownerId)
        {
            // A null owner id returns an empty list without any request, which lets callers
            // without a selected owner skip the call.
            if (ownerId == null)
            {
                return new List<BoundLock>();
            }
            return await client.GetAsync<List<BoundLock>>($"{TapkeyApiVersion}/owners/{ownerId}/boundlocks");
        }

        public static async Task RemoveContact(JsonHttpClient client, string ownerId, string contactId)
        {
            // The response body is read as a string and then discarded.
            await client.DeleteAsync<string>($"{TapkeyApiVersion}/owners/{ownerId}/contacts/{contactId}");
        }

        public static async Task<Contact> CreateContact(JsonHttpClient client, string ownerId, string email, string contactpersoon)
        {
            var contact = new Contact
            {
                title = contactpersoon,
                identifier = email,
                comment = "Created by Garrofen PMS on " + DateTime.Now.ToString("g")
            };

            // The new contact is PUT to the owner's contacts collection, and the created contact
            // is returned.
            return await client.PutAsync<Contact>($"{TapkeyApiVersion}/owners/{ownerId}/contacts", contact);
        }

        public static async Task<Grant> PatchGrant(JsonHttpClient client, string ownerId, Grant grant, string grantId)
        {
            // A default CancellationToken means this request cannot be cancelled.
            return await client.CustomMethodAsync<Grant>("PATCH", $"{TapkeyApiVersion}/owners/{ownerId}/grants/{grantId}/", grant, new CancellationToken());
        }

        public static async Task<Contact> CreateGrant(JsonHttpClient client, string ownerId, Grant grant)
        {
            return await client.PutAsync<Contact>($"{TapkeyApiVersion}/owners/{ownerId}/grants", grant);
        }
    }

    /// <summary>
    /// Response item from RevokeGrant, which keeps only the dryRun flag.
    /// </summary>
    public class RevokedGrant
    {
        public bool dryRun { get; set; }
    }

    public class OwnerAccount
    {
        public string Id { get; set; }
        public string Name { get; set; }
    }

    public class Contact
    {
        public string id { get; set; }
        public string ownerId { get; set; }
        public string comment { get; set; }
        public string ipId { get; set; }
        public string identifier { get; set; }
        public string title { get; set; }
    }

    /// <summary>
    /// Lowercase property names match the JSON field names. The object-typed fields hold values
    /// whose structure is not modelled here.
    /// </summary>
    public class Grant
    {
        public Contact contact { get; set; }
        public object boundCard { get; set; }
        public BoundLock boundLock { get; set; }
        public string id { get; set; }
        public string boundLockId { get; set; }
        public string contactId { get; set; }
        public DateTime validFrom { get; set; }
        public DateTime validBefore { get; set; }
        public object timeRestrictionIcal { get; set; }
        public string state { get; set; }
        public bool active { get; set; }
        public object boundCardId { get; set; }
    }

}
