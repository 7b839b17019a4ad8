/*
 * Record of an accommodation held as public string fields; ToString returns only name, so lists
 * and bindings show the name.
 */
namespace Garrofen.Business.Interfaces.Models
{
    public class Accommodation
    {
        public string accommodationId;
        public string name;
        public string code;
        public string type;

        public override string ToString()
        {
            return name;
        }
    }
}
