/*
 * Guest record as public string fields; birthdate is text, not a DateTime.
 */
namespace Garrofen.Business.Interfaces.Models
{
    public class Guest
    {
        public string initials;
        public string infix;
        public string lastname;
        public string gender;
        public string birthdate;
    }
}
