/*
 * Extends the accommodation report model with Eigenaar, held as a KlantPlaceholder.
 */
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class AccommodatiePlaceholder : AccommodatiePlaceholderWithoutEigenaar
    {
        public KlantPlaceholder Eigenaar { get; set; }
    }
}
