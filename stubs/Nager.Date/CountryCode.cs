// Stand-in for Nager.Date (not served here): only the members this project calls.
namespace Nager.Date
{
    public enum CountryCode { AT, BE, DE, ES, FR, NL }
}
