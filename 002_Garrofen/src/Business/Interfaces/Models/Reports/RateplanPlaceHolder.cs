/*
 * Minimal rate plan reference for reports, holding its Id and Naam.
 */
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class RateplanPlaceHolder
    {
        public string Naam { get; set; }
        public int Id { get; set; }
    }
}
