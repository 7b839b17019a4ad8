/*
 * Gender of a person, with None as the zero default.
 */
namespace Garrofen.Dto
{
    public enum Gender
    {
        None = 0,
        Female = 1,
        Male = 2
    }
}
