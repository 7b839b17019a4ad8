/*
 * Two kinds: Action is 0 and the default, Discount is 1.
 */
namespace Garrofen.Business.Requests
{
    public enum ActionType
    {
        Action,
        Discount,
    }
}
