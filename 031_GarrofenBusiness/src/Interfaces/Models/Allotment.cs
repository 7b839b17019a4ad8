/*
 * Allotment entry held in public fields; value is typed object, so any value fits, and ToString
 * joins the three fields with " - " between them.
 */
using CookComputing.XmlRpc;

namespace Garrofen.Business.Interfaces.Models
{
    public class Allotment
    {
        public int accommodationId;
        public string date;
        public object value;

        public override string ToString()
        {
            return string.Format("{0} - {1} - {2}", accommodationId, date, value);
        }
    }
}
