// Stand-in for Nager.Date (not served here): only the members this project calls.
using System;
using PublicHoliday;

namespace Nager.Date
{
    /// <summary>Answers from the served PublicHoliday package's national calendars.</summary>
    public static class DateSystem
    {
        public static bool IsPublicHoliday(DateTime date, CountryCode countryCode) => Calendar(countryCode).IsPublicHoliday(date);

        private static IPublicHolidays Calendar(CountryCode countryCode)
        {
            switch (countryCode)
            {
                case CountryCode.AT: return new AustriaPublicHoliday();
                case CountryCode.BE: return new BelgiumPublicHoliday();
                case CountryCode.DE: return new GermanPublicHoliday();
                case CountryCode.ES: return new SpainPublicHoliday();
                case CountryCode.FR: return new FrancePublicHoliday();
                case CountryCode.NL: return new DutchPublicHoliday();
                default: throw new ArgumentOutOfRangeException(nameof(countryCode));
            }
        }
    }
}
