/*
 * Flat settings shape returned in GetSettingsResponse.Result. It holds no defaults beyond those of
 * the member types, so an unset Weekend reads SatSun and every bool reads false.
 */
namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>
    ///     ViewModel voor weergave en bewerken.
    ///     Dit zijn specifieke settings uit<see cref="Garrofen.Business.Interfaces.Models.Settings" />.
    /// </summary>
    public class SettingsViewModel
    {
        public Weekend Weekend { get; set; }

        /// <summary>
        /// Arrival and departure times are held as strings here, whereas AccommodationViewModel
        /// carries members of the same names as DateTime?.
        /// </summary>
        public string DefaultArrivalTime { get; set; }

        public string DefaultDepartureTime { get; set; }

        public string FreeField1Name { get; set; }

        public string FreeField2Name { get; set; }

        public string FreeField3Name { get; set; }

        public string FreeField4Name { get; set; }

        public string FreeField5Name { get; set; }

        /// <summary>
        /// The age limits are nullable, so an unset limit reads null rather than 0.
        /// </summary>
        public int? AgeUntilBaby { get; set; }

        public int? AgeUntilChild { get; set; }

        public int? AgeUntilYouth { get; set; }

        public int? AgeFromSenior { get; set; }

        public CountryViewModel DefaultCountry { get; set; }

        public LanguageViewModel DefaultLanguage { get; set; }

        public decimal? PrePaymentPercentage { get; set; }

        public decimal? PrePaymentAmount { get; set; }

        public bool BlockedPeriodDefaultWithTime { get; set; }

        public bool BccActivated { get; set; }

        public bool IsRateplanRequired { get; set; }

        public bool BookPerGroup { get; set; }

        public bool HasAccommodationTasks { get; set; }
    }
}
