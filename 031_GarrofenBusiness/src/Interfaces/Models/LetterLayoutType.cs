/*
 * Two layouts: WithReservation is 0 and the default, WithCustomer is 1.
 */
namespace Garrofen.Business.Interfaces.Models
{
    public enum LetterLayoutType
    {
        WithReservation,
        WithCustomer
    }
}
