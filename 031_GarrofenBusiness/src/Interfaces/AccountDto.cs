/*
 * Account data contract holding identity, module licensing, database connection details, channel
 * codes and integration settings, plus the key and permission types it nests. Licensing lives in
 * one place: Product stores the modules as combined enum bits. Products and Licence are computed
 * from Product on every read, so assigning Products rewrites Product and both views change
 * together. FeatureFlagString is likewise derived from FeatureFlags.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
    [DataContract]
    public class AccountDto
    {
        /// <summary>
        /// Gives FeatureFlags an empty list so FeatureFlagString yields an empty string;
        /// DataContractSerializer does not run constructors, so deserialized objects get only what
        /// the payload holds.
        /// </summary>
        public AccountDto()
        {
            FeatureFlags = new List<string>();
        }

        [DataMember]
        public int Id { get; set; }

        [DataMember]
        public string Name { get; set; }

        /// <summary>
        /// UIT TE FASEREN (vervangen met List<GarrofenModule>)
        /// </summary>
        [DataMember]
        public GarrofenModule Product { get; set; }

        /// <summary>
        /// UIT TE FASEREN (vervangen met List<GarrofenModule>)
        /// </summary>
        [DataMember]
        public int ProductId { get; set; }

        /// <summary>
        /// UIT TE FASEREN (vervangen met List<GarrofenModule>)
        /// </summary>
        [DataMember]
        public string Licence
        {
            // Comma-joined with no spaces, in Enum.GetValues order, which sorts by underlying
            // value; two modules read as "A,B".
            get => string.Join(",", Products);
        }

        [DataMember]
        public List<string> Products
        {
            get
            {
                List<string> list = new List<string>();
                // Lists each declared member that shares at least one bit with Product, so a
                // zero-valued member is never listed and a combined member appears once any one of
                // its bits is set.
                foreach (GarrofenModule module in
                    Enum.GetValues(typeof(GarrofenModule)))
                {
                    // Check if current toggle is being used
                    if ((module & Product) != 0)
                    {
                        list.Add(module.ToString());
                    }
                }

                return list;
            }
            // Replaces Product instead of merging: an empty list gives Geen, blank items are
            // skipped, an unknown name makes Enum.Parse throw ArgumentException, and a null list
            // throws on enumeration.
            set
            {
                GarrofenModule totalModule = GarrofenModule.Geen;
                foreach(var item in value)
                {
                    if (!string.IsNullOrWhiteSpace(item))
                    {
                        totalModule |= (GarrofenModule)Enum.Parse(typeof(GarrofenModule), item);
                        // Pro implies Basic: assigning ["Pro"] stores Pro | Basic, so reading
                        // Products back also lists Basic when Basic has a nonzero value.
                        if ((GarrofenModule)Enum.Parse(typeof(GarrofenModule), item) == GarrofenModule.Pro)
                            totalModule |= GarrofenModule.Basic;
                    }
                }
                Product = totalModule;
            }
        }

        /// <summary>
        /// UIT TE FASEREN
        /// </summary>
        [DataMember]
        public List<string> FeatureFlags { get; set; }

        /// <summary>
        /// UIT TE FASEREN
        /// </summary>
        [DataMember]
        public string FeatureFlagString
        {
            // Joined with a comma and a space, unlike Licence; the setter discards assigned
            // values, so this always mirrors FeatureFlags.
            get => string.Join(", ", FeatureFlags);
            set { }
        }

        /// <summary>
        /// UIT TE FASEREN
        /// </summary>
        [DataMember]
        public List<string> AllFlags { get; set; }

        [DataMember]
        public int NumberOfAccommodations { get; set; }

        [DataMember]
        public string ProductName { get; set; }

        /// <summary>
        /// UIT TE FASEREN
        /// </summary>
        [DataMember]
        public string MainUsername { get; set; }

        [DataMember]
        public string DatabaseName { get; set; }

        [DataMember]
        public DateTime? ValidUntil { get; set; }

        /// <summary>
        /// Without DataMember it is left out of the serialized contract, as is ContentApiKeys
        /// below.
        /// </summary>
        public int? DatabaseId { get; set; }

        [DataMember]
        public string AccountName { get; set; }
        [DataMember]
        public bool AccountExists { get; set; }

        [DataMember]
        public bool ImportChannels { get; set; }

        [DataMember]
        public string Password { get; set; }

        [DataMember]
        public string Server { get; set; }

        [DataMember]
        public bool AutoTasks { get; set; } = false;


        #region AtLeisure

        [DataMember]
        public string AtLeisurePartnerCode { get; set; }

        #endregion

        #region Airbnb, BookingCom and Tor
        [DataMember]
        public string AirbnbCodes { get; set; }

        [DataMember]
        public string BookingComHotelCodes { get; set; }

        [DataMember]
        public BookingComPricingModel BookingComPricingModel { get; set; }

        [DataMember]
        public bool IsBookingComActive { get; set; }

        [DataMember]
        public string TorCodes { get; set; }

        #endregion

        [DataMember]
        public bool LightspeedActief { get; set; }

        [DataMember]
        public bool LightspeedCreateProvider { get; set; }

        [DataMember]
        public string LightspeedAccessCode { get; set; }

        [DataMember]
        public long? LightspeedBusinessId { get; set; }

        [DataMember]
        public string TapkeyOwnerId { get; set; }

        [DataMember]
        public ClientSideKey[] ClientSideKeys { get; set; }

        public ContentApiKey[] ContentApiKeys { get; set; }
    }

    public class ClientSideKey
    {
        public string Key { get; set; }

        public string Host { get; set; }
    }

    public class ContentApiKey
    {
        public string ApiKey { get; set; }

        public string SubscriptionKey { get; set; }

        public ApiPermission[] Permissions { get; set; }
    }

    public class ApiPermission
    {
        /// <summary>
        /// Static, so it belongs to the type and is not serialized with each permission.
        /// </summary>
        public static string ALL = "*";
        public string ResourceName { get; set; }
        public string HttpVerbs { get; set; }
    }
}
