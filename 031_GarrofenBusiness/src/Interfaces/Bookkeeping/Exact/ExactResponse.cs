/*
 * Deserialization shapes for Exact's OData-style JSON: d wraps one page of results with __next for
 * the following page, and Me carries the accounting division.
 */
namespace Garrofen.Business.Interfaces.Bookkeeping.Exact
{
    public class ExactResponse<T>
    {
        public ExactResult<T> d { get; set; }
    }

    public class ExactResult<T>
    {
        public T[] results { get; set; }
        public string __next { get; set; }
    }

    public class Me
    {
        public int AccountingDivision { get; set; }
    }
}
