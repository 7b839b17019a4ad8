using System.Runtime.Serialization;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Contains channel specific settings, for a given rateplan.
    /// </summary>
    public class RateplanChannelSetting : IBusinessEntity
    {
        /// <summary>
        /// The rateplan and ChannelType pair identifies which channel this rate code applies to.
        /// </summary>
        public int ID { get; set; }
        public int RateplanID { get; set; }

        /// <summary>
        /// ChannelType (enum integer) of the channel this setting belongs to
        /// </summary>
        public int ChannelType { get; set; }

        public string ChannelRateCode { get; set; }

        /// <summary>
        /// The navigation is excluded from serialization, which avoids a cycle back through the
        /// rateplan.
        /// </summary>
        [IgnoreDataMember]
        public virtual Rateplan Rateplan { get; set; }
    }

    /// <summary>
    /// Contains channel specific settings, for a given accommodatie.
    /// </summary>
    public class AccommodatieChannelSetting : IBusinessEntity
    {
        public int ID { get; set; }
        public int AccommodatieID { get; set; }
        public int ChannelType { get; set; }
        public string ChannelAccommodatieIdentifier { get; set; }
        /// <summary>
        /// Toeslag is read as a percentage when ToeslagIsPercentage is true, and otherwise as an
        /// amount. A null value means no surcharge.
        /// </summary>
        public decimal? Toeslag { get; set; }
        public bool ToeslagIsPercentage { get; set; }
        public int ChannelPriceType { get; set; }
        public string ChannelRateCode { get; set; }
        /// <summary>
        /// ChannelMetaData is free text with no structure enforced here.
        /// </summary>
        public string ChannelMetaData { get; set; }

        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie { get; set; }
    }
}
