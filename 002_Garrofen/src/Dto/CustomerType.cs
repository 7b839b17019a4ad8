/*
 * Whether a customer record is a regular customer or an owner.
 */
namespace Garrofen.Dto
{
    public enum CustomerType
    {
        Customer = 0,
        Owner = 1
    }
}
