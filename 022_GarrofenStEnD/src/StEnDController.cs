using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using Garrofen.Data.Models;
using ServiceStack;
using ServiceStack.Text;

namespace Garrofen.StEnD
{
    public class StEnDController
    {
        #region properties

        private static string baseUri = System.Configuration.ConfigurationManager.AppSettings["StEnD.Url"] ?? "https://stdmoov.stadstoegang.net/rest/"; //baseurl

        private static string v2orv3 = "v2"; //the options are v2 and v3

        private static string api = ""; //for v3 use /api

        #endregion

        /// <summary>
        /// Set headers etc. for sending request to the backoffice
        /// </summary>
        public static JsonHttpClient GetClient(Instelling settings, System.Net.Http.HttpClient httpClient)
        {
            // These serializers are set on the global JsConfig, so every ServiceStack.Text
            // serialization in the process uses this date format from the first client build
            // onward. The format always writes ".000Z" and drops milliseconds, and it never
            // converts to UTC, so a local time is sent with a "Z" suffix.
            JsConfig<DateTime>.SerializeFn = t => t.ToString("yyyy-MM-ddTHH:mm:ss.000Z");
            // A null nullable date is written as the text "NULL", not omitted, so a null DateTime?
            // field reaches the back office as that literal string.
            JsConfig<DateTime?>.SerializeFn = t => t == null ? "NULL" : ((DateTime)t).ToString("yyyy-MM-ddTHH:mm:ss.000Z");

            var customFieldJson = ParseCustomFieldsFromSettings(settings.StEnDCustomFields);

            // baseUri, v2orv3 and api are static, so each call overwrites them for all clients.
            // Building clients for settings with different URLs changes the endpoints used by
            // clients created earlier, because the request methods read these fields and not the
            // client.
            if (!string.IsNullOrWhiteSpace(customFieldJson.url))
            {
                //if we ~don't~ want to use the version provided with the url we need to put v3 in the settings. Else it'll automatically default into v2
                if (customFieldJson.url.EndsWith("v3"))
                {
                    // Only the last "v3" should mark the version, yet Replace strips every "v3" in
                    // the URL, so a host or path that also contains "v3" loses that text as well.
                    baseUri = customFieldJson.url.Replace("v3", "");
                    v2orv3 = "v3";
                    api = "api/";
                }
                else
                {
                    // Any URL not ending in "v3" resets the fields to v2 with no "api/" segment,
                    // so the values from an earlier v3 build never carry over.
                    baseUri = customFieldJson.url;
                    v2orv3 = "v2";
                    api = "";
                }

                if (baseUri.EndsWith("/"))
                    baseUri = baseUri.Substring(0, baseUri.Length - 1);
            }


            // The caller owns the supplied HttpClient, and this wrapper adds to its lifetime
            // nothing but its own headers.
            var client = new JsonHttpClient(baseUri) { HttpClient = httpClient };
            client.AddHeader("Origin", "Garrofen.nl");

            // Basic credentials are "username:password" in UTF-8, then Base64. A null username or
            // password is concatenated as an empty string.
            var plainTextBytes = System.Text.Encoding.UTF8.GetBytes(settings.StEnDUsername + ":" + settings.StEnDPassword);
            client.AddHeader("Authorization", "Basic " + Convert.ToBase64String(plainTextBytes));
            // The Authorization header is added by hand above, so ServiceStack's own basic-auth
            // handling stays off.
            client.AlwaysSendBasicAuthHeader = false;

            return client;
        }

        /// <summary>
        /// Retrieves identifierIdentity for a given idt (name) and id (value)
        /// </summary>
        public static Task<IdentifierIdentity> GetIdentifierIdentity(JsonHttpClient client, string identifiertype, string identifier)
        {
            // The lookup path always uses "/rest/..." with no version or "api/" segment, even when
            // v3 is configured. identifiertype and identifier go into the path without escaping.
            return client.GetAsync<IdentifierIdentity>(baseUri + "/rest/exemption/getExemptionIdByIdentifier/" + identifiertype + "/" + identifier);
        }

        /// <summary>
        /// Returns a list of identifiers  aka "Exemption identifier" in the backoffice
        /// </summary>
        public static Task<List<IdentifierType>> GetIdentifiers(JsonHttpClient client)
        {
            return client.GetAsync<List<IdentifierType>>(baseUri + "/rest/identifierTypes");
        }

        /// <summary>
        /// Returns a list of templates aka "Exemption Types" in the backoffice
        /// </summary>
        public static Task<List<Template>> GetTemplates(JsonHttpClient client)
        {
            return client.GetAsync<List<Template>>(baseUri + "/rest/templates");
        }

        /// <summary>
        /// Used to test if the custom field has been created in the backoffice
        /// </summary>
        public static Task<string> GetCustomFields(JsonHttpClient client)
        {
            return client.GetAsync<string>(baseUri + "/rest/customFields");
        }


        /// <summary>
        /// Inserts exemption in the backoffice with the specified exemption type (template)
        /// </summary>
        public async static Task<IdentifierIdentity> InsertExempt(JsonHttpClient client, Exemption exemption)
        {
            // Write calls use the versioned path, for example "{base}/api/rest/v3/exemption" or
            // "{base}/rest/v2/exemption". Read calls do not use it.
            return await client.PostAsync<IdentifierIdentity>(baseUri + "/" + api + "rest/" + v2orv3 + "/exemption", exemption);
        }

        /// <summary>
        /// Exemption needs to exist & have the stendid to set. Id needs to be fetched in get exemption first.
        /// </summary>
        /// <param name="client"></param>
        /// <param name="exemption">requires existing id</param>
        /// <returns></returns>
        public async static Task<IdentifierIdentity> UpdateExempt(JsonHttpClient client, Exemption exemption)
        {
            // The id to update comes from exemption.id in the body, not from the path. The
            // trailing "/" is part of the path.
            return await client.PutAsync<IdentifierIdentity>(baseUri + "/" + api + "rest/" + v2orv3 + "/exemption/", exemption);
        }

        /// <summary>
        /// Retrieves an existing exemption from the backoffice for a given exemption id
        /// </summary>
        public async static Task<Exemption> GetExistingExempt(JsonHttpClient client, string exemptionid)
        {
            return await client.GetAsync<Exemption>(baseUri + "/rest/exemption/" + exemptionid);
        }

        /// <summary>
        /// Deletes exemption with the given exemption id (moov)
        /// </summary>
        public async static Task<IdentifierIdentity> DeleteExempt(JsonHttpClient client, string stEnDExemptId)
        {
            // The id is appended unescaped, so an empty id targets the collection path
            // "exemption/".
            return await client.DeleteAsync<IdentifierIdentity>(baseUri + "/" + api + "rest/" + v2orv3 + "/exemption/" + stEnDExemptId);
        }


        #region Exemption helpers

        /// <summary>
        /// Creates an Exemption object
        /// </summary>
        /// <returns></returns>
        public static Exemption GetExemption(string stEnDExemptId, string email, string firstname, string name, int identifierId, int templateid, string kenteken, 
            string custmFieldsFromSettings, DateTime aankomstdatum, DateTime vertrekdatum)
        {
            // Exactly one identifier and one template entry are sent for each exemption.
            var identifier = new List<Identifier>();
            identifier.Add(new Identifier
            {
                identifierType = new IdentifierType()
                {
                    id = identifierId, //identifiertype is the type that is defined as holding the "kenteken", but that can also be any other value
                },
                value = kenteken
            });

            var template = new List<TemplateEntry>();
            template.Add(new TemplateEntry
            {
                template = new Template
                {
                    id = templateid
                },
                start = aankomstdatum,
                end = vertrekdatum
            });

            // This re-reads the raw settings string. A missing customField yields an exemption
            // without customFieldEntries, which the serializer can then omit.
            var customFieldsFromJson = ParseCustomFieldsFromSettings(custmFieldsFromSettings);

            if (customFieldsFromJson != null && customFieldsFromJson.customField != null)
            {
                //add a custom field. The available "ids" are listed in the back-office. Will not exist by default.
                var customfields = new List<CustomFieldEntry>()
                {
                    new CustomFieldEntry()
                    {
                        // The custom field id is always 1 and the value always "1". Only the name
                        // comes from settings.
                        customField = new CustomField
                        {
                            id = 1,
                            name = customFieldsFromJson.customField
                        },
                        value = "1"
                    },
                };

                return new Exemption()
                {
                    id = stEnDExemptId,
                    email = email,
                    firstname = firstname,
                    name = name,
                    identifiers = identifier,
                    templateEntries = template,
                    customFieldEntries = customfields
                };
            }

            return new Exemption()
            {
                id = stEnDExemptId,
                email = email,
                firstname = firstname,
                name = name,
                identifiers = identifier,
                templateEntries = template
            };
        }

        public static CustomFieldsFromSettings ParseCustomFieldsFromSettings(string customFieldString)
        {
            try
            {
                // Settings may hold either a JSON object with url and customField, or a plain URL
                // string. A null string makes this fail or return null, and both paths lead to the
                // fallback below.
                var fromJson = customFieldString.FromJson<CustomFieldsFromSettings>();

                // JSON is only accepted when both customField and url are present. Otherwise the
                // whole raw string is treated as the URL, including JSON that only has a url.
                if (fromJson != null && fromJson.customField != null && fromJson.url != null)
                {
                    return fromJson;
                }

                return new CustomFieldsFromSettings() { url = customFieldString }; // old url format
            }
            catch
            {
                // Any parse failure falls back to the raw string as the URL, so a malformed JSON
                // string ends up as baseUri. GetClient only rejects it when it is blank.
                return new CustomFieldsFromSettings() { url = customFieldString }; // old url format
            }
        }

        #endregion
    }


    //docs: https://swagger.stadstoegang.net/#tag/identifierType

    /// <summary>
    /// Exemption id retrieval. Aka "voorrangskaarthouder" on stend.moov.eu/mi
    /// </summary>
    public class IdentifierIdentity
    {
        public string exemptionId { get; set; }
        public string id { get; set; }
    }

    /// <summary>
    /// Name for moov management interface
    /// </summary>
    public class CountGroup
    {
        public int id { get; set; }
        public string name { get; set; }
    }

    public class CustomFieldsFromSettings
    {
        public string url { get; set; } 
        public string customField { get; set; } //The customfield id required for accepting identifiers
    }

    public class CustomField
    {
        /// <summary>
        /// Custom field id
        /// </summary>
        public int id { get; set; }
        /// <summary>
        /// Value as defined in the backoffice
        /// </summary>
        public string name { get; set; }
    }

    /// <summary>
    /// Level example: "Priority of STD_(gemeente) over NMBS"
    /// </summary>
    public class CustomFieldEntry
    {
        /// <summary>
        /// The id of the custom field - aka the "array" listed in the backoffice
        /// </summary>
        public CustomField customField { get; set; }
        /// <summary>
        /// Custom field value
        /// </summary>
        public string value { get; set; }
    }

    /// <summary>
    /// A specific way to identify an exemption has to be defined in the backoffice and has to be passed by including the name in this call
    /// </summary>
    public class Identifier
    {
        public IdentifierType identifierType { get; set; } //required. Existing IdentifierTypes
        public string value { get; set; } //required. ID or code to identify the exemptee as a car subject to exemption
    }

    /// <summary>
    /// An identifierType in backoffice == exemption identifier in stend management interface
    /// </summary>
    public class IdentifierType
    {
        /// <summary>
        /// id of the identifiertype
        /// </summary>
        public int id { get; set; }
        public string name { get; set; }

        /// <summary>
        /// ToString returns name so that lists of these types show the back-office name.
        /// </summary>
        public override string ToString() => name;
    }

    // ExemptionsDto
    public class Exemption
    {
        /// <summary>
        /// Id of this exemption  aka "reference" in stend.moov.eu/mi & "Portaalcode" in stend.moov.eu/c-reporting
        /// </summary>
        public string id { get; set; }
        /// <summary>
        /// Name of this exemptee
        /// </summary>
        public string name { get; set; }
        /// <summary>
        /// Firstname of this exemptee
        /// </summary>
        public string firstname { get; set; }
        /// <summary>
        /// Email of this exemptee
        /// </summary>
        public string email { get; set; }
        /// <summary>
        /// List of templates. In practice, an exemption is always linked to only 1 template
        /// </summary>
        public List<TemplateEntry> templateEntries { get; set; }
        /// <summary>
        /// List of identifiers (like a name and a value). Name = defined in the backoffice.
        /// (= IdentifierType, value = value of the identifier)
        /// </summary>
        public List<Identifier> identifiers { get; set; }
        /// <summary>
        /// Custom level, like "Priority of STD_(gemeente) over NMBS"
        /// </summary>
        public List<CustomFieldEntry> customFieldEntries { get; set; }
        /// <summary>
        /// Area that needs to be counted in the traveltime (exemption count) aka "overlappende uren" in stend.moov.eu/mi
        /// </summary>
        public List<CountGroup> countGroups { get; set; }
    }

    /// <summary>
    /// Exemptiontype = template in stend.moov.eu/mi. Example: "Bewoners (periodiek, dagdeel)".
    /// A template = id
    /// </summary>
    public class Template
    {
        public int id { get; set; }
        public string name { get; set; }
        public override string ToString() => name;
    }

    /// <summary>
    /// Defines _from_ what date & until when the exemption is allowed through use of a template (aka entries, aka "eenheden" in stend.moov.eu/mi)
    /// </summary>
    public class TemplateEntry
    {
        /// <summary>
        /// Start date of a given template
        /// </summary>
        public DateTime start { get; set; }
        /// <summary>
        /// Expirydate of the given template
        /// </summary>
        public DateTime end { get; set; }
        public Template template { get; set; }
    }
}
