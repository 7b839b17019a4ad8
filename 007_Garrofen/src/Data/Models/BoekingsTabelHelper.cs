/*
 * Adds an extension method that reports whether two Boekingstabel rows differ in the fields it
 * compares.
 */
namespace Garrofen.Data.Models
{
    public static class BoekingsTabelHelper
    {
        /// <summary>
        /// Two nulls count as equal and give false, while exactly one null gives true, so the field
        /// comparisons below never see a null row.
        /// </summary>
        public static bool IsDifferent(this Boekingstabel a, Boekingstabel compare)
        {
            if (a == null && compare == null)
                return false;

            if (a == null || compare == null)
                return true;

            // Only these nine fields count, so rows that differ solely in some other field report
            // false.
            if (a.PrijsWaarde != compare.PrijsWaarde || a.SingleStay != compare.SingleStay || a.TripleStay != compare.TripleStay || a.QuadStay != compare.QuadStay || a.MinimumAantalNachten != compare.MinimumAantalNachten
                || a.MaxAantalNachten != compare.MaxAantalNachten || a.MaxStay != compare.MaxStay || a.IsVertrekDag != compare.IsVertrekDag || a.IsAankomstDag != compare.IsAankomstDag)
                return true;

            return false;
        }

    }
}
