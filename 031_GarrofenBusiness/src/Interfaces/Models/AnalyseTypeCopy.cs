/*
 * Named copy of an analyse type, with its own Id and Report string.
 */
namespace Garrofen.Business.Interfaces.Models
{
    public class AnalyseTypeCopy
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public string Report { get; set; }
    }
}
